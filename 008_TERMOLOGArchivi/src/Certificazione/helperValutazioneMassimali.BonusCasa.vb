' Works out the BONUSCASA spending caps for each unit of the building from a scenario's
' substitutions, in two passes over scenario.Sostituzioni. The first pass adds up the
' building-wide totals that each professional fee is divided by: structure area, window and door
' area, central plant cost and the two photovoltaic quantities. It also flags substitutions that
' have no cost. The second pass walks every unit and adds to that unit's MassimaleUI a share of
' each substitution's cost, VAT, other costs and fee, using an area, plant or installation ratio.
' The fee rates from the first pass must exist before the unit loop uses them, and res.Calcola
' runs only after every unit has been filled.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Certificazione
Partial Public Module helperValutazioneMassimali

    ''' <summary>
    ''' Set as res.Warning when a substitution with zero cost is found during the first pass.
    ''' </summary>
    ''' <summary>
    ''' Builds per-unit spending caps for BONUSCASA. Cost, VAT, other costs and fee of each
    ''' substitution are allocated to every unit, then res.Calcola derives the caps.
    ''' sostituzioniApplicate selects IdDopo instead of IdPrima as the element to look up.
    ''' </summary>
    Public Function ValutaMassimali_BONUSCASA(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As Compensi.ClassInfoPerc, ByVal collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa
        ' With this in force, a statement that raises a runtime error is skipped and execution
        ' goes on with the next one, so a failed lookup or division leaves the affected totals or
        ' unit entries as they were.
        On Error Resume Next
        ' Every cost and fee below is added through res.MassimaliUI, so this object is both the
        ' accumulator and the return value.
        Dim res As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ' Divisor for every floor-area share below: a unit's Superficie_2013 over this total, e.g.
        ' 80 / 400 = 0.2.
        Dim superficieEdificioSuperBonus As Double = ClGlobal.edificio.Superficie_2013Superbonus

        ' Both distributions are computed once here and reused for every unit in the second pass:
        ' ripartizioneSI for central plants and solar thermal, ripartizioneFotovoltaico per
        ' installation GUID.
        Dim ripartizioneSI As Dictionary(Of String, Single) = dammiRipartizioneSI(ClGlobal.edificio.UnitàImmobiliariSuperbonus, collezionezone)

        Dim ripartizioneFotovoltaico As Dictionary(Of String, Single) = dammiRipartizioneFotovoltaico(ClGlobal.edificio.UnitàImmobiliariSuperbonus)


        '--------CALCOLO METRI quadri PER APPATEMENTEO 
        Dim superficieStrutture As Single = 0
        Dim superficieSerramenti As Single = 0
        ' Filled only after the first pass, as the sum of the generator and circulation pump
        ' costs.
        Dim costoCentrale As Single = 0



        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Ricavo le sostituzioni
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        Dim costoGenerColDaSostGeneratore As Single = 0, costoGenColDaSostPompaCir As Single = 0
        ' Despite the names, these two add up the PnpBatt and Pnph values of the photovoltaic
        ' installations, not costs, and serve as divisors for the storage and photovoltaic fees.
        Dim costoGeneratoreColpml As Single = 0, costoGeneratoreCol As Single = 0

        ' Set during the first pass and only turned into res.Warning afterwards, so one cost-less
        ' substitution is enough.
        Dim warningAbilitato As Boolean = False
        ' First pass: gathers only totals and touches no unit, so that the per-m², per-euro and
        ' per-unit fee rates are known before the second pass.
        For Each sost As Sostituzione In scenario.Sostituzioni

            With sost
                'Recupero l'ID dell'elemento da sostituire
                Select Case .Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        Dim id_old As Integer
                        If sostituzioniApplicate Then
                            ' Inside this branch sostituzioniApplicate is True, so this always
                            ' yields IdDopo.
                            id_old = IIf(sostituzioniApplicate, .IdDopo, .IdPrima)
                        Else
                            id_old = .IdPrima
                        End If


                        ' A substitution whose element id is 0 adds nothing to either area total.
                        If Not id_old = 0 Then
                            ' Areas are summed whether or not substitutions are applied.
                                Select Case .TipoStruttura
                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                        ' cerco superfice nel computo trovando il corrispettovo id
                                        superficieSerramenti += .Area
                                    ' Every structure type that the unit loop gives the per-m²
                                    ' structure fee is part of the divisor.
                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_PONTE,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                        superficieStrutture += .Area
                                End Select
                        End If

                    ' A generator substitution counts towards the central plant cost only when at
                    ' least one generator of its new central passes Generator_BONUSCASA_UI. The
                    ' Exit For makes sure its CostoOutput is added once, even if several
                    ' generators pass.
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE


                        Dim cc As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(.GUIDCentraleNuova)
                        For Each gen As clGeneratoreBase_XML In cc.generatori_XML
                            If Generatore_BONUSCASA_UI(gen, cc) Then
                                costoGenerColDaSostGeneratore += .CostoOutput
                                Exit For
                            End If
                        Next

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        ' A pump substitution counts when it replaces either a heating or a
                        ' cooling distribution system, i.e. when either GUID is non-empty.
                        If Not String.IsNullOrEmpty(.GUIDSI_H_DaSostituire) Or Not String.IsNullOrEmpty(.GUIDSI_C_DaSostituire) Then costoGenColDaSostPompaCir += .CostoOutput
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        ' Only the photovoltaic side feeds these totals; solar thermal has no fee
                        ' in the unit loop and so needs no divisor.
                        If .isSolareFotovoltaico AndAlso Not String.IsNullOrEmpty(.GUIDSolareFoto) Then
                            Dim solareFotoSost As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(.GUIDSolareFoto)
                            costoGeneratoreColpml += solareFotoSost.out.PnpBatt
                            costoGeneratoreCol += solareFotoSost.out.Pnph
                        End If
                End Select

                ' Generator substitutions and thermal bridges never raise the warning. Any other
                ' substitution raises it when its CostoOutput is 0, unless its cost category is
                ' marked CategoriaMiTE_NonPrevista.
                If .Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    If .TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        If .CostoOutput = 0 Then
                            If .CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                                'SBLOCCO IL WARNING PERCHè CE' UN INTERVENTO SENZA IL RELATIVO COSTO
                                warningAbilitato = True
                            End If
                        End If
                    End If
                End If
            End With
        Next

        ' The warning is reported only when the project's CostiMiTE setting is on.
        If warningAbilitato AndAlso prog.CostiMiTE Then
            res.Warning = Warning_InterventoSenzaCosto
        End If

        ' The plant cost combines generators and pumps because both are paid through the same
        ' Riscaldamento fee rate below.
        costoCentrale = costoGenerColDaSostGeneratore + costoGenColDaSostPompaCir

        Dim compensoTotaleSerramenti As Double = 0, compensoTotaleCostoUnitCent As Double = 0
        Dim compensoTotaleFotovoltaiog As Double = 0, compensoTotaleBatteria As Double = 0
        Dim compEffUnitTotaleStruttiure As Double = 0
        ' Per-m² rate for the thermal coat fee, e.g. a fee of 6000 over 300 m² gives 20 per m².
        ' Each guard leaves its rate at 0 when the divisor is 0, so the matching fee is then not
        ' shared out.
        If superficieStrutture > 0 Then
            compEffUnitTotaleStruttiure = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso / superficieStrutture
        End If

        ' Windows and doors share one per-m² rate, e.g. a fee of 1200 over 24 m² gives 50 per m².
        If superficieSerramenti > 0 Then
            compensoTotaleSerramenti = infoCompensi.OpereEdilizie.Serramenti.Compenso / superficieSerramenti
        End If

        If costoCentrale > 0 Then
            ' This rate is per euro of central plant cost. The unit loop multiplies it by the
            ' substitution's CostoOutput and by rapporto, so every served unit gets its share of
            ' the fee for that substitution.
            compensoTotaleCostoUnitCent = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / costoCentrale
        End If

        ' Rates per unit of Pnph and PnpBatt. The unit loop multiplies them by the installation's
        ' own value, so the fee is split between installations in proportion to these quantities.
        If costoGeneratoreCol > 0 Then
            compensoTotaleFotovoltaiog = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / costoGeneratoreCol
        End If
        If costoGeneratoreColpml > 0 Then
            compensoTotaleBatteria = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / costoGeneratoreColpml
        End If

        ' Second pass: for each unit, every substitution is revisited and its share of cost and
        ' fee is added to the unit's entry.
        For Each uni In ClGlobal.edificio.UnitàImmobiliariSuperbonus

            ' The additions below are made on this object and are never written back to
            ' res.MassimaliUI.
            Dim massimaleUI As MassimaleUI = res.MassimaliUI(uni.GUID)

            ' Floor-area share of the unit, e.g. 80 m² in a 400 m² building gives 0.2. It must be
            ' used for BACS and barriers before the substitution loop, because several cases below
            ' overwrite rapporto.
            Dim rapporto As Single = uni.Superficie_2013 / superficieEdificioSuperBonus

            ' Building-wide BACS cost, VAT, other costs and fee are split purely by floor area,
            ' e.g. 10000 × 0.2 = 2000 for this unit.
            If scenario.ValutazioneDetrazioni.DatiInput.CostoBACS > 0 Then
                massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * rapporto,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * rapporto,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * rapporto,
                                               0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * rapporto)
            End If

            ' Barrier removal is split the same way, and it too is added only when its cost is
            ' positive.
            If scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere > 0 Then
                massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere * rapporto,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.IVA * rapporto,
                                               scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.AltriCosti * rapporto,
                                               0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso * rapporto)
            End If

            ' Cost, other costs and VAT come from CostoIntervento, while CostoOutput is used only
            ' to weight the plant fee.
            For Each sost As Sostituzione In scenario.Sostituzioni
                Dim costo As Single = sost.CostoIntervento.Costo
                Dim costoAltri As Single = sost.CostoIntervento.CostoAltri
                Dim iva As Single = sost.CostoIntervento.IVA

                Select Case sost.Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        ' IIf evaluates both arguments and returns the id after substitution when
                        ' substitutions are applied, otherwise the one before.
                        Dim id_old As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                        ' Continue For moves on to the next substitution, so nothing at all is
                        ' added for an element id of 0.
                        If id_old = 0 Then Continue For


                        Select Case sost.TipoStruttura
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                Dim superficieUI As Single = dammiSuperficie(id_old, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, uni.GUID)
                                ' The unit's window area is capped at the substitution's area, so
                                ' the share never goes above 1. For example, 3 m² of a 12 m²
                                ' substitution gives 0.25, so a cost of 4000 puts 1000 on this
                                ' unit. The fee is 50 × 3 = 150 at the rate above.
                                If superficieUI > sost.Area Then superficieUI = sost.Area

                                ' When Area is 0 no cost is added, but the fee line below still
                                ' runs with the capped superficieUI.
                                If sost.Area > 0 Then
                                    rapporto = superficieUI / sost.Area
                                    massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                                End If

                                massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += compensoTotaleSerramenti * superficieUI

                            Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA _
                             , Sostituzione.E_TIPO_STRUTTURAS.E_PARETE _
                             , Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO _
                             , Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO _
                             , Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO _
                             , Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

                                Select Case sost.TipoStruttura
                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA _
                                  , Sostituzione.E_TIPO_STRUTTURAS.E_PARETE _
                                  , Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO _
                                  , Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO _
                                  , Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                        Dim strutturaopaca As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaOpaca(id_old)
                                        If strutturaopaca IsNot Nothing Then

                                            ' Opaque structures facing a heated neighbouring
                                            ' building or a space inside the zone add neither cost
                                            ' nor fee to the unit.
                                            Select Case strutturaopaca.versoEnum
                                                Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                                    Exit Select
                                                Case Else

                                                    Dim superficieUI As Single = dammiSuperficieOpaca(id_old, collezionezone, uni.GUID)
                                                    If superficieUI > sost.Area Then superficieUI = sost.Area

                                                    If sost.Area > 0 Then
                                                        rapporto = superficieUI / sost.Area
                                                        massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                                                    End If

                                                    ' The fee follows the unit's m² of this structure
                                                    ' times the building-wide per-m² rate, independently
                                                    ' of the cost share.
                                                    massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += compEffUnitTotaleStruttiure * superficieUI
                                            End Select
                                        End If
                                        strutturaopaca = Nothing

                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                        Dim ponte As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaPonte(id_old)

                                        If ponte IsNot Nothing Then
                                            Select Case ponte.versoEnum
                                                Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                                    Exit Select
                                                Case Else
                                                    ' Thermal bridges follow the same verso rule and
                                                    ' per-m² allocation as opaque structures, but their
                                                    ' area comes from dammiSuperficie with the PONTE
                                                    ' type.
                                                    Dim superficieUI As Single = dammiSuperficie(id_old, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, collezionezone, uni.GUID)
                                                    If superficieUI > sost.Area Then superficieUI = sost.Area

                                                    If sost.Area > 0 Then
                                                        rapporto = superficieUI / sost.Area
                                                        massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                                                    End If
                                                    massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += compEffUnitTotaleStruttiure * superficieUI
                                            End Select
                                        End If
                                        ponte = Nothing
                                End Select

                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                ' Doors get their area from dammiSuperficiePorta but go into the
                                ' same Serramenti entry and per-m² rate as windows.
                                Dim superficieUI As Single = dammiSuperficiePorta(id_old, collezionezone, uni.GUID)
                                If superficieUI > sost.Area Then superficieUI = sost.Area

                                If sost.Area > 0 Then
                                    rapporto = superficieUI / sost.Area
                                    massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                                End If

                                massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += compensoTotaleSerramenti * superficieUI
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                ' Structures towards the ground skip the verso check and are
                                ' always allocated by the unit's own area.
                                Dim superficieUI As Single = dammiSuperficie(id_old, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, collezionezone, uni.GUID)
                                If superficieUI > sost.Area Then superficieUI = sost.Area

                                If sost.Area > 0 Then
                                    rapporto = superficieUI / sost.Area
                                    massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                                End If
                                massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += compEffUnitTotaleStruttiure * superficieUI

                        End Select
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR

                        Dim id_old As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                        If id_old = 0 Then Continue For


                        Select Case sost.TipoStruttura
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                                Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                                ' Roofs and ceilings of unheated zones are split by floor area,
                                ' not by the unit's own area. For example, the fee is the per-m²
                                ' rate × the whole Area × share: 20 × 50 × 0.2 = 200.
                                Dim rapportoSup As Single = uni.Superficie_2013 / superficieEdificioSuperBonus
                                massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR, costo * rapportoSup, iva * rapportoSup, costoAltri * rapportoSup, 0, 0)
                                massimaleUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR).Compenso += compEffUnitTotaleStruttiure * sost.Area * rapportoSup
                        End Select
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        'Recupero la centrale
                        Dim centrale As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                        If centrale IsNot Nothing Then
                            ' Only units that the new central serves get a share; rapporto then
                            ' comes from dammiRipartizioneCentrale with the heating-system
                            ' distribution.
                            If centrale.ServeUI(uni.GUID, collezionezone) Then

                                rapporto = dammiRipartizioneCentrale(centrale, uni, collezionezone, ripartizioneSI, False)

                                For Each gen As clGeneratoreBase_XML In centrale.generatori_XML
                                    If Generatore_BONUSCASA_UI(gen, centrale) Then
                                        ' The fee is the per-euro plant rate × this substitution's
                                        ' CostoOutput × share. For example, with 3000 / 15000 =
                                        ' 0.2 per euro, a cost of 10000 and a share of 0.3 give
                                        ' 600.
                                        massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                       costo * rapporto,
                                                                       iva * rapporto,
                                                                       costoAltri * rapporto,
                                                                       0, compensoTotaleCostoUnitCent * sost.CostoOutput * rapporto)
                                        Exit For
                                    End If

                                Next


                            End If

                        End If


                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        ' Pump substitutions use the same condition as in the first pass, but are
                        ' split by floor area across all units rather than by the plant they
                        ' serve.
                        If Not String.IsNullOrEmpty(sost.GUIDSI_H_DaSostituire) Or Not String.IsNullOrEmpty(sost.GUIDSI_C_DaSostituire) Then

                            rapporto = uni.Superficie_2013 / superficieEdificioSuperBonus

                            massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                           costo * rapporto,
                                                           iva * rapporto,
                                                           costoAltri * rapporto,
                                                           0, compensoTotaleCostoUnitCent * sost.CostoOutput * rapporto)
                        End If

                    ' Relamping is split by floor area and carries no fee.
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        rapporto = uni.Superficie_2013 / superficieEdificioSuperBonus
                        massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Illuminazione, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        If sost.isSolareTermico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then
                            Dim solareTermicoSost As cl_SolareTermico = ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico)
                            ' Solar thermal goes only to units it serves, split through
                            ' dammiRipartizioneSolare, and carries no fee.
                            If solareTermicoSost.ServeUI(uni, collezionezone) Then
                                rapporto = dammiRipartizioneSolare(solareTermicoSost, uni, collezionezone, ripartizioneSI, False)
                                massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, costo * rapporto, iva * rapporto, costoAltri * rapporto, 0, 0)
                            End If

                        End If

                        If sost.isSolareFotovoltaico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareFoto) Then
                            ' The unit's area is divided by the value
                            ' dammiRipartizioneFotovoltaico stored under this installation's GUID.
                            rapporto = uni.Superficie_2013 / ripartizioneFotovoltaico(sost.GUIDSolareFoto)
                            Dim solare_fot As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(sost.GUIDSolareFoto)

                            ' The battery part of the cost is CostoElemento × NumeroBatterie. For
                            ' example, 500 × 4 = 2000 of a cost of 10000 gives rapportoCosto 0.2,
                            ' so 20% of VAT and other costs go to Batterie.
                            Dim costBatt As Single = sost.CostoIntervento.CostoElemento * sost.NumeroBatterie
                            Dim rapportoCosto As Single = costBatt / costo

                            ' The storage fee is the PnpBatt rate × this installation's PnpBatt ×
                            ' the unit share.
                            massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, costBatt * rapporto, iva * rapporto * rapportoCosto, costoAltri * rapporto * rapportoCosto, 0, compensoTotaleBatteria * solare_fot.out.PnpBatt * rapporto)
                            ' The remaining share, (10000 − 2000) / 10000 = 0.8 in the example,
                            ' goes to the photovoltaic entry, so battery and panel entries
                            ' together carry the whole cost, VAT and other costs.
                            rapportoCosto = ((costo - costBatt) / costo)
                            massimaleUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, (costo - costBatt) * rapporto, iva * rapporto * rapportoCosto, costoAltri * rapporto * rapportoCosto, 0, compensoTotaleFotovoltaiog * solare_fot.out.Pnph * rapporto)

                        End If


                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                End Select


            Next

        Next

        ' Caps are derived only after every unit has received all its shares, using the BONUSCASA
        ' bonus type and the same fee information.
        res.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUSCASA, scenario.ValutazioneDetrazioni, infoCompensi)
        Return res

    End Function


End Module
End Namespace
