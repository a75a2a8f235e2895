' Computes spending ceilings, costs and fees per building and per housing unit for the Superbonus
' and for the facade bonus, filling ValutazioneMassimaliSpesa objects whose entries are keyed by
' MassimaleIntervento.TipoInterventoMassimale. CalcolaMassimali_SUPERBONUS first fills the
' building-level entries from the deduction input, then walks every unit to scale the ceilings by
' its equal share and set presence flags. The three facade functions read ClGlobal.prog and
' ClGlobal.edificio, spread structure costs and fees over the units by surface, set a warning text
' and finish with Calcola for BONUS_FACCIATE. CalcolaMassimali_BONUS_FACCIATE makes each unit's
' facade ceilings equal to its own cost.
Imports RensaTra
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Namespace Certificazione
Partial Public Module helperValutazioneMassimali


    ''' <summary>
    ''' Fills the building-level entries for structures, generator, photovoltaics, batteries,
    ''' charging points and barriers, then for each unit sets ceilings scaled by its share and
    ''' decides which entries are Presente; building-level entries with the trainante flag hide
    ''' their unit-level twins.
    ''' </summary>
    Public Sub CalcolaMassimali_SUPERBONUS(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa, _
                                           detrazioni As ValutazioneDetrazioni, _
                                           infoCompensi As Compensi.ClassInfoPerc)
        ' A statement that raises a runtime error is skipped and execution continues with the next
        ' one, so a failing step leaves its target field unchanged while the later entries are
        ' still filled.
        On Error Resume Next

        ' These two flags decide presence twice: the building-level Strutture and Generatore
        ' entries take them directly, while the unit-level Strutture and Generatore entries are
        ' shown only when the matching flag is False.
        Dim TrainanteStrutture As Boolean = detrazioni.DatiInput.InterventoSuStruttureTrainante
        Dim TrainanteGeneratore As Boolean = detrazioni.DatiInput.InterventoSuGeneratoreTrainante

        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture)
            .AltriCosti = detrazioni.DatiInput.AltriCostiOpacheComuni + detrazioni.DatiInput.AltriCostiOpacheZNR
            .IVA = detrazioni.DatiInput.IVAOpacheComuni + detrazioni.DatiInput.IVAOpacheZNR
            .RimanenzaMiTE = detrazioni.DatiInput.RimanenzaOpacheComuni + detrazioni.DatiInput.RimanenzaOpacheZNR
            ' Costo is the net amount, so AltriCosti and IVA must be assigned first because the
            ' subtraction reads them back through the With fields. Example: opaque costs 100000
            ' common + 20000 ZNR, other costs 5000 + 1000, VAT 10000 + 2000 give Costo = 120000 -
            ' 6000 - 12000 = 102000.
            .Costo = detrazioni.DatiInput.CostoOpacheComuni + detrazioni.DatiInput.CostoOpacheZNR - .AltriCosti - .IVA
            .Compenso = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso
            ' The same limit function is called with True here and with False for each unit below,
            ' where the result is then multiplied by the unit's share.
            .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Strutture(detrazioni.DatiInput, True, .PercentualeBonus)
            ' Unlike most entries, presence here follows only the trainante flag and not whether
            ' any cost was entered.
            .Presente = TrainanteStrutture
        End With

        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Generatore)
            ' Generator costs start from the generator input alone; the solar thermal amounts are
            ' added on top only when SolareTermicoPerH is set, e.g. 15000 generator + 4000 solar
            ' gives Costo 19000.
            .Costo = detrazioni.DatiInput.CostiPerGeneratore.CostoMiTE
            .AltriCosti = detrazioni.DatiInput.CostiPerGeneratore.AltriCosti
            .IVA = detrazioni.DatiInput.CostiPerGeneratore.IVA
            .RimanenzaMiTE = detrazioni.DatiInput.CostiPerGeneratore.Rimanenza
            If detrazioni.DatiInput.SolareTermicoPerH Then
                .Costo += detrazioni.DatiInput.CostiPerSolareTermico.CostoMiTE
                .AltriCosti += detrazioni.DatiInput.CostiPerSolareTermico.AltriCosti
                .IVA += detrazioni.DatiInput.CostiPerSolareTermico.IVA
                .RimanenzaMiTE += detrazioni.DatiInput.CostiPerSolareTermico.Rimanenza
            End If
            .Compenso = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso
            .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Generatore(detrazioni.DatiInput, .PercentualeBonus)
            .Presente = TrainanteGeneratore
        End With

        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico)
            ' Only the ceiling cap and presence are set for photovoltaics; its costs and ceiling
            ' are whatever the entry already holds. Example: a ceiling of 60000 becomes 48000,
            ' while 30000 stays unchanged.
            If .SpesaMassima > 48000 Then
                .SpesaMassima = 48000
            End If
            .Presente = (.CostoComplessivo > 0)
        End With

        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie)
            ' a differenza di quello che succedeva prima non è più necessario agganciare lo stoccaggio al Fotovoltaico, in quanto per se stante
            .Presente = (.CostoComplessivo > 0)
        End With

        'BONUS COLONNINE
        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Colonnine)
            ' The charging-point limit function takes only the input, with no PercentualeBonus
            ' argument unlike the other limit calls.
            .Costo = detrazioni.DatiInput.CostiPerColonnina.CostoMiTE
            .AltriCosti = detrazioni.DatiInput.CostiPerColonnina.AltriCosti
            .IVA = detrazioni.DatiInput.CostiPerColonnina.IVA
            .RimanenzaMiTE = detrazioni.DatiInput.CostiPerColonnina.Rimanenza
            .Compenso = infoCompensi.ImpiantiElettrici.Colonnine.Compenso
            .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Colonnine(detrazioni.DatiInput)
            .Presente = (.CostoComplessivo > 0)
        End With
        'BONUS COLONNINE

        ' BONUS BARRIERE ARCHITETTONICHE
        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere)
            .Costo = detrazioni.DatiInput.CostiPerEliminazioneBarriere.CostoMiTE
            .AltriCosti = detrazioni.DatiInput.CostiPerEliminazioneBarriere.AltriCosti
            .IVA = detrazioni.DatiInput.CostiPerEliminazioneBarriere.IVA
            .RimanenzaMiTE = detrazioni.DatiInput.CostiPerEliminazioneBarriere.Rimanenza
            .Compenso = infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso
            .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Barriere(detrazioni.DatiInput, .PercentualeBonus)
            .Presente = (.CostoComplessivo > 0)
        End With
        ' BONUS BARRIERE ARCHITETTONICHE

        For Each UI As MassimaleUI In MassimaliSpesa.MassimaliUI.Values
            ' Outside a condominium the unit's pertinence count is forced to zero before the unit
            ' is processed.
            If Not detrazioni.DatiInput.Condominio Then
                UI.NrPertinenze = 0
            End If
            ' Each unit gets an equal share regardless of its size. Example: NrUI 4 gives 0.25, so
            ' a limit of 200000 becomes 50000 for the unit.
            Dim QuotaParteUI As Single = 1 / detrazioni.DatiInput.NrUI
            Dim QuotaParteUIRispettoPertinenze As Single = UI.NrUI_Pertinenze / detrazioni.DatiInput.NrUI_Pertinenze

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture)
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Strutture(detrazioni.DatiInput, False, .PercentualeBonus) * QuotaParteUI
                ' The unit-level structures entry is shown only when it has a cost and the
                ' building-level structures entry is not the trainante one.
                .Presente = (.CostoComplessivo > 0) AndAlso (Not TrainanteStrutture)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti)
                ' Windows and shading both receive TrainanteStrutture, so their limit can differ
                ' depending on whether the opaque structures are trainante.
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Serramenti(detrazioni.DatiInput, TrainanteStrutture, .PercentualeBonus) * QuotaParteUI
                .Presente = (.CostoComplessivo > 0)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Schermature)
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Schermature(detrazioni.DatiInput, TrainanteStrutture, .PercentualeBonus) * QuotaParteUI
                .Presente = (.CostoComplessivo > 0)
            End With

            ' caso in cui sono trainante : per non sprecare lo "spazio" trainante i costi del serramento li trasferisco a quelli dell'opaco
            If Not TrainanteStrutture Then ' quindi se sono trainante e il serramento fosse zero, allora non sarebbe visibile...
                ' Both the unit's structures and windows entries must satisfy the unit's indexer
                ' check before they are merged into Strutture_Serramenti. Example: structures
                ' Costo 30000 and windows Costo 10000 give a merged Costo of 40000, while the
                ' merged ceiling is the structures ceiling alone.
                If UI(MassimaleIntervento.TipoInterventoMassimale.Strutture) AndAlso UI(MassimaleIntervento.TipoInterventoMassimale.Serramenti) Then
                    With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture_Serramenti)
                        .Costo = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Costo + UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Costo
                        .AltriCosti = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).AltriCosti + UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).AltriCosti
                        .IVA = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).IVA + UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).IVA
                        .RimanenzaMiTE = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).RimanenzaMiTE + UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).RimanenzaMiTE
                        .Compenso = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso + UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso
                        ' The ceiling is copied from the structures entry and not summed with the
                        ' windows ceiling.
                        .SpesaMassima = UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).SpesaMassima
                        .Presente = True

                        ' The two originals are hidden only after their values were read into the
                        ' merged entry, so each amount appears once in the output.
                        UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Presente = False
                        UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Presente = False
                    End With
                End If
            End If

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Generatore)
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_Generatore(detrazioni.DatiInput, .PercentualeBonus) * QuotaParteUI
                ' Same rule as structures: the unit-level generator is hidden when the
                ' building-level generator carries the trainante flag.
                .Presente = (.CostoComplessivo > 0) AndAlso (Not TrainanteGeneratore)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.SolareTermico)
                ' When SolareTermicoPerH is set the solar costs were already added to the
                ' building-level generator, so a trainante generator hides the unit-level solar
                ' entry to keep that amount from appearing twice.
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_SolareTermico(detrazioni.DatiInput, .PercentualeBonus) * QuotaParteUI
                'Il solare sarà presente sulla singola U.I. solo se anche il generatore è presente (e non trainante) o se il costo del solare termico è maggiore di zero senza
                'generatore e non posso ritrainare il generatore
                .Presente = (.CostoComplessivo > 0) AndAlso (Not TrainanteGeneratore OrElse Not detrazioni.DatiInput.SolareTermicoPerH)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico)
                ' The photovoltaic cap is applied to each unit's ceiling as is, without
                ' multiplying by QuotaParteUI.
                If .SpesaMassima > 48000 Then
                    .SpesaMassima = 48000
                End If
                .Presente = (.CostoComplessivo > 0)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie)
                ' a differenza di quello che succedeva prima non è più necessario agganciare lo stoccaggio al Fotovoltaico, in quanto per se stante
                .Presente = (.CostoComplessivo > 0)
            End With

            ' BONUS COLONNINE
            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Colonnine)
                ' For charging points and barriers only presence is decided per unit; their
                ' per-unit ceilings are left as they already are.
                .Presente = (.CostoComplessivo > 0)
            End With
            ' BONUS COLONNINE

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.BACS)
                ' BACS gets a ceiling only at unit level, scaled by the equal share like the
                ' others.
                .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaSuperbonus_BACS(detrazioni.DatiInput, .PercentualeBonus) * QuotaParteUI
                .Presente = (.CostoComplessivo > 0)
            End With

            ' BONUS BARRIERE ARCHITETTONICHE
            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere)
                .Presente = (.CostoComplessivo > 0)
            End With
            ' BONUS BARRIERE ARCHITETTONICHE

            'azzerare i massimali nel caso la UI non abbia una classificazione che gli permette di accedere a quel bonus
            If (Not UI.IRPEF OrElse Not ValutazioneDetrazioni.ClassificazioneAccedeSuperbonus(UI.Classificazione)) AndAlso Not UI.ONLUS Then
                For Each intervento As MassimaleIntervento In UI.Interventi.Values
                    intervento.SpesaMassima = 0
                Next
            End If
        Next
    End Sub

#Region "Facciate ANTE"

    ''' <summary>
    ''' Works from the scenario's substitutions in two passes: the first sums the trainante area and
    ''' detects zero-cost items, the second apportions each structure substitution's cost and fee to
    ''' every Superbonus unit by the part of its area lying in that unit.
    ''' </summary>
    Public Function ValutaMassimali_BONUS_FACCIATE(scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As Compensi.ClassInfoPerc, _
                                                   collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa
        On Error Resume Next

        ' The result is bound to the global building and to the scenario's deductions, so both
        ' must be loaded before the call.
        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)
        Dim supTrainante As Single
        Dim compensoMQtrainante As Single
        Dim warningInterventoSenzaCosto As Boolean = False

        For Each Sost As Sostituzione In scenario.Sostituzioni
            If Sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then Continue For
            'recupero info trainante
            'Trainante - Struttura
            Dim rifS As Integer = If(sostituzioniApplicate, Sost.IdDopo, Sost.IdPrima)
            If rifS = 0 Then Continue For

            Select Case Sost.TipoStruttura
                Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    Dim trainante As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaOpaca(rifS)
                    If trainante IsNot Nothing Then
                        ' With more than one unit, structures whose Insufflaggio is 2 are left out
                        ' of the area; the second pass applies the same filter so the per-m² fee
                        ' is spread over the same area it was computed from.
                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso trainante.Insufflaggio = 2 Then Continue For
                        supTrainante += Sost.Area

                        ' #30495 - Se mi accorgo di aver lasciato un costo sbagliato pari a zero.
                        If Sost.CostoOutput = 0 AndAlso Not Sost.CostoIntervento.CategoriaMiTE_NonPrevista Then
                            warningInterventoSenzaCosto = True
                        End If
                    End If
                ' Thermal bridges add their area with no structure lookup and no Insufflaggio
                ' filter.
                Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                    supTrainante += Sost.Area
            End Select
        Next

        ' The zero-cost warning is set only when the project uses CostiMiTE.
        If warningInterventoSenzaCosto AndAlso ClGlobal.prog.CostiMiTE Then
            MassimaliSpesa.Warning = Warning_InterventoSenzaCosto
        End If

        If supTrainante > 0 Then
            ' Fee per m² is the total trainante fee over the total area. Example: 9000 over 300 m²
            ' gives 30 per m². With no area it stays 0.
            compensoMQtrainante = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso / supTrainante
        End If

        ' Second pass: each unit walks all substitutions again and receives its fraction of each
        ' one's cost and fee.
        For Each uui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus

            With MassimaliSpesa.MassimaliUI(uui.GUID)
                For Each Sost As Sostituzione In scenario.Sostituzioni
                    Dim Costo As Single = Sost.CostoIntervento.Costo
                    Dim CostoAltri As Single = Sost.CostoIntervento.CostoAltri
                    Dim IVA As Single = Sost.CostoIntervento.IVA
                    Dim rapportoPerC As Single = 0
                    If Sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then Continue For
                    Dim rifS As Integer = If(sostituzioniApplicate, Sost.IdDopo, Sost.IdPrima)
                    If rifS = 0 Then Continue For
                    Select Case Sost.TipoStruttura
                        Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                            Dim trainante As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaOpaca(rifS)
                            If trainante IsNot Nothing Then
                                ' Besides the first pass's filter, a substitution is not assigned
                                ' to units when AscriviInfoEdificio returns True for its structure
                                ' type and orientation.
                                If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso trainante.Insufflaggio = 2 Then Continue For
                                If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, trainante.versoEnum) Then
                                    Continue For
                                End If
                                Dim supSostituita As Single = dammiSuperficieOpaca(rifS, collezionezone, uui.GUID)
                                ' Clamping keeps the ratio at most 1. Example: substitution area
                                ' 100 m², 40 m² in this unit gives a ratio of 0.4, so a cost of
                                ' 10000 adds 4000, and VAT and other costs shrink the same way.
                                If supSostituita > Sost.Area Then supSostituita = Sost.Area

                                ' The check prevents dividing by a zero area; in that case no cost
                                ' is added for this substitution.
                                If Sost.Area > 0 Then
                                    rapportoPerC = supSostituita / Sost.Area
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, Costo * rapportoPerC, IVA * rapportoPerC, CostoAltri * rapportoPerC, 0, 0)
                                End If


                                ' The fee uses the unit's own area, not the ratio. Example: 30 per
                                ' m² and 40 m² add 1200 to the structures fee.
                                .Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += compensoMQtrainante * supSostituita

                            End If
                        Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                            ' Bridges follow the same apportioning as walls but take their surface
                            ' from dammiSuperficie with the PONTE type.
                            Dim trainante As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaPonte(rifS)
                            If trainante IsNot Nothing Then
                                If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, trainante.versoEnum) Then
                                    Continue For
                                End If
                                Dim supSostituita As Single = dammiSuperficie(rifS, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, collezionezone, uui.GUID)
                                If supSostituita > Sost.Area Then supSostituita = Sost.Area
                                If Sost.Area > 0 Then
                                    rapportoPerC = supSostituita / Sost.Area
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, Costo * rapportoPerC, IVA * rapportoPerC, CostoAltri * rapportoPerC, 0, 0)
                                End If


                                .Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += compensoMQtrainante * supSostituita

                            End If
                    End Select
                Next

            End With
        Next

        ' Calcola finishes the evaluation for BONUS_FACCIATE once all unit costs and fees are in
        ' place.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa
    End Function


    ''' <summary>
    ''' Evaluates the facade bonus from the pre-works building data; with CostiMiTE the work goes to
    ''' the MiTE variant and nothing below runs.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_BONUS_FACCIATE(scenario As Scenario, _
                                                             InfoInterventiAnteOperam As clInterventiAnteOperam, _
                                                             infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        If ClGlobal.prog.CostiMiTE Then
            Return ValutaMassimaliAnteOperamMiTE_BONUS_FACCIATE(scenario, InfoInterventiAnteOperam, infoCompensi)
        End If

        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)
        ' True when either the below-25 or the above-25 insulation is selected together with its
        ' vertical flag.
        Dim IntCoibSupSup25 As Boolean = (ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali) OrElse _
                                      (ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali)
        Dim TrainanteCoibentazioneZNR As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR

        Dim costoCoibSupSup25 As Single
        'nelle Facciate, i costi ZNR verticali e orizzontali sono unificati (anche se è prevista una singola riga) 
        Dim costoZNR_OrizzontaleVerticale As Single

        Dim supTrainante As Single
        Dim compensoMQtrainante As Single
        Dim compensoMQextraTrainante As Single
        Dim compensoMQtrainanteZNR As Single


        If TrainanteCoibentazioneZNR Then
            costoZNR_OrizzontaleVerticale = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_Costo
            ' The ZNR part of the fee is proportional to its share of the cost. Example: fee 6000,
            ' vertical costs 80000 and ZNR 20000 give 6000 × 20000 / 100000 = 1200.
            If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo + costoZNR_OrizzontaleVerticale > 0 Then
                compensoMQtrainanteZNR = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * costoZNR_OrizzontaleVerticale / (ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo + costoZNR_OrizzontaleVerticale)
            End If
        End If


        ' Without vertical insulation the trainante area stays 0, so both per-m² values below stay
        ' 0 and walls add nothing.
        If IntCoibSupSup25 Then
            supTrainante = InfoInterventiAnteOperam.SupPareti
        End If

        If supTrainante > 0 Then
            If IntCoibSupSup25 Then
                costoCoibSupSup25 = (ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo)
                ' In this variant compensoMQtrainante is vertical cost per m², later passed as the
                ' cost argument. Example: 80000 over 400 m² gives 200 per m².
                compensoMQtrainante = costoCoibSupSup25 / supTrainante
            End If
            ' The rest of the fee, after the ZNR share, is spread per m². Example: (6000 - 1200) /
            ' 400 = 12 per m².
            compensoMQextraTrainante = (infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso - compensoMQtrainanteZNR) / supTrainante

        End If

        ' #25317
        Dim WarningServeStampareErroreCosti As Boolean = (Not ClGlobal.prog.InterventiProgetto.HaIntervento)
        Dim WarningServeCostoNullo As Boolean = False
        Dim WarningServeCostoNulloFineline As Boolean = False
        Dim WarningServeCostoNulloInserimentoDalMenu As Boolean = False
        ' The three flags are passed to CheckCosti and read afterwards; only the menu-insertion
        ' flag and the returned list of items without cost are used below.
        Dim WarningElencoCostiSenzaInput As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(WarningServeCostoNulloFineline,
                                                                                                           WarningServeCostoNulloInserimentoDalMenu, WarningServeCostoNullo)

        For Each uui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus

            With MassimaliSpesa.MassimaliUI(uui.GUID)
                Dim superficieUI As Single = uui(ClGlobal.prog)
                ' The unit's surface share of the building, used only for ZNR. Example: 80 over
                ' 400 gives 0.2.
                Dim rapportoS As Single = superficieUI / InfoInterventiAnteOperam.SupEdificio
                If IntCoibSupSup25 Then
                    For Each Parete As Opaca In InfoInterventiAnteOperam.Pareti
                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso Parete.Insufflaggio = 2 Then Continue For
                        If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, ClGlobal.VERSO_DaStringaAEnum(Parete.DisperdeVerso)) Then
                            Continue For
                        End If
                        ' Wall area lying in this unit, which multiplies both the cost and the
                        ' extra fee. Example: 30 m² × 200 gives cost 6000 and 30 × 12 gives fee
                        ' 360.
                        Dim supInterventiPareteTrainante As Single = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, uui.GUID)
                        If supInterventiPareteTrainante > 0 Then
                            .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, compensoMQtrainante * supInterventiPareteTrainante, 0, 0, 0, compensoMQextraTrainante * supInterventiPareteTrainante)
                        End If

                    Next

                    ' Precalculated walls get the same filters and per-m² amounts as ordinary
                    ' opaque walls.
                    For Each Parete As Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso Parete.Insufflaggio = 2 Then Continue For
                        If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, ClGlobal.VERSO_DaStringaAEnum(Parete.DisperdeVerso)) Then
                            Continue For
                        End If
                        Dim SupTrainanteParete As Single = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, uui.GUID)
                        If SupTrainanteParete > 0 Then
                            .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, compensoMQtrainante * SupTrainanteParete, 0, 0, 0, compensoMQextraTrainante * SupTrainanteParete)
                        End If

                    Next


                End If

                ' ZNR cost and fee are split by the unit's surface share. Example: 20000 × 0.2 =
                ' 4000 cost and 1200 × 0.2 = 240 fee.
                If TrainanteCoibentazioneZNR Then
                    ' qua non ripartisco per il rapporto SupInterventoTrainante/Sup.Disp.Edificio perchè il compenso è visualizzato anche nei casi in cui il computo del generatore è a riscontro,
                    'quindi questa non è una robina su cui si decide di presentare o meno un intervento
                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR, costoZNR_OrizzontaleVerticale * rapportoS,
                                0, 0, 0, compensoMQtrainanteZNR * rapportoS)
                End If

            End With
        Next


        ' Missing interventions take precedence; the missing-cost warning is shown only when
        ' interventions exist.
        If WarningServeStampareErroreCosti Then
            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
        Else
            If WarningServeCostoNulloInserimentoDalMenu Then

                ' Each item without a cost is placed on its own line, prefixed by a space and the
                ' bullet marker.
                MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto,
                                     "nel menu Relazione nella sezione «Dettagli e costi degli interventi»",
                                     vbNewLine & " " & Strumenti.ControlliStringhe.ElencoPuntato & " " & String.Join(vbNewLine & " " & Strumenti.ControlliStringhe.ElencoPuntato & " ", WarningElencoCostiSenzaInput))
            End If
        End If
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa
    End Function

    ''' <summary>
    ''' MiTE variant: wall costs come from each wall's own MiTE and non-MiTE amounts and VAT, split
    ''' by the unit's share of that wall, while the fee is still spread per m² of trainante area.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_BONUS_FACCIATE(scenario As Scenario, _
                                                             InfoInterventiAnteOperam As clInterventiAnteOperam, _
                                                             infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)
        Dim IntCoibSupSup25 As Boolean = (ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali) OrElse _
                                       (ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali)
        Dim TrainanteCoibentazioneZNR As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR

        Dim supTrainante As Single
        Dim compensoMQtrainante As Single
        Dim compensoMQtrainanteZNR As Single = 0
        Dim costoZNR_OrizzontaleVerticale As Single


        If TrainanteCoibentazioneZNR Then
            ' Here the ZNR amount also includes the non-MiTE part and the remaining amount, so its
            ' share of the fee is larger than in the non-MiTE variant for the same inputs.
            costoZNR_OrizzontaleVerticale = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_NonMite + ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_Rimanenza
            If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo + costoZNR_OrizzontaleVerticale > 0 Then
                compensoMQtrainanteZNR = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * costoZNR_OrizzontaleVerticale / (ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo + costoZNR_OrizzontaleVerticale)
            End If
        End If


        ' Unlike the non-MiTE variant, the trainante area is always taken, even without vertical
        ' insulation.
        supTrainante = InfoInterventiAnteOperam.SupPareti


        If supTrainante > 0 Then
            ' Example: fee 6000 minus ZNR share 1200 over 400 m² gives 12 per m².
            compensoMQtrainante = (infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso - compensoMQtrainanteZNR) / supTrainante
        End If

        ' #25317
        Dim WarningServeStampareErroreCosti As Boolean = (Not ClGlobal.prog.InterventiProgetto.HaIntervento)
        Dim WarningServeCostoNullo As Boolean = False
        Dim WarningServeCostoNulloFineline As Boolean = False
        Dim WarningServeCostoNulloInserimentoDalMenu As Boolean = False
        Dim WarningElencoCostiSenzaInput As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(WarningServeCostoNulloFineline,
                                                                                                           WarningServeCostoNulloInserimentoDalMenu, WarningServeCostoNullo)
        For Each uui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
            Dim rapporto As Single = 0
            With MassimaliSpesa.MassimaliUI(uui.GUID)
                Dim superficieUI As Single = uui(ClGlobal.prog)
                If IntCoibSupSup25 Then
                    For Each Parete As Opaca In InfoInterventiAnteOperam.Pareti
                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso Parete.Insufflaggio = 2 Then Continue For
                        If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, ClGlobal.VERSO_DaStringaAEnum(Parete.DisperdeVerso)) Then
                            Continue For
                        End If
                        Dim supInterventiPareteTrainante As Single = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, uui.GUID)
                        If supInterventiPareteTrainante > 0 Then
                            ' The wall's cost is split by the unit's area over the value the
                            ' collection returns for the wall's Id. Example: 30 over 120 gives
                            ' 0.25, so MiTE 20000 plus non-MiTE 4000 adds 6000 and VAT 2400 adds
                            ' 600.
                            rapporto = supInterventiPareteTrainante / InfoInterventiAnteOperam(Parete.Id)
                            Dim Costo As Single = Parete.CostoMiTE + Parete.CostoNonMiTE
                            .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, Costo * rapporto, Parete.IVA * rapporto, 0, 0, compensoMQtrainante * supInterventiPareteTrainante)
                        End If

                    Next

                    For Each Parete As Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso Parete.Insufflaggio = 2 Then Continue For
                        If AscriviInfoEdificio(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, ClGlobal.VERSO_DaStringaAEnum(Parete.DisperdeVerso)) Then
                            Continue For
                        End If
                        Dim SupTrainanteParete As Single = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, uui.GUID)
                        If SupTrainanteParete > 0 Then
                            ' Precalculated walls take their divisor from Uso_Precal instead of
                            ' the collection's indexer.
                            rapporto = SupTrainanteParete / InfoInterventiAnteOperam.Uso_Precal(Parete.Id)
                            Dim Costo As Single = Parete.CostoMiTE + Parete.CostoNonMiTE
                            .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, Costo * rapporto, Parete.IVA * rapporto, 0, 0, compensoMQtrainante * SupTrainanteParete)
                        End If
                    Next

                End If

                If TrainanteCoibentazioneZNR Then

                    ' rapporto is reused for the ZNR split and now holds the unit's surface share
                    ' of the building.
                    rapporto = superficieUI / InfoInterventiAnteOperam.SupEdificio

                    ' qua non ripartisco per il rapporto SupInterventoTrainante/Sup.Disp.Edificio perchè il compenso è visualizzato anche nei casi in cui il computo del generatore è a riscontro,
                    'quindi questa non è una robina su cui si decide di presentare o meno un intervento
                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR, costoZNR_OrizzontaleVerticale * rapporto,
                                ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_IVA * rapporto, 0, 0, compensoMQtrainanteZNR * rapporto)
                End If

            End With
        Next


        If WarningServeStampareErroreCosti Then
            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
        Else
            ' Same priority as the non-MiTE variant, but the message points to the Structures
            ' menu.
            If WarningServeCostoNulloInserimentoDalMenu Then ' 0 nel menù Strutture
                MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto,
                                    "nel menu Strutture nella sezione «Computo»",
                                    vbNewLine + " " + Strumenti.ControlliStringhe.ElencoPuntato + " " + String.Join(vbNewLine + " " + Strumenti.ControlliStringhe.ElencoPuntato + " ", WarningElencoCostiSenzaInput))
            End If
        End If
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa
    End Function


    ''' <summary>
    ''' For the facade bonus the ceiling is each unit's own total cost, so no cap applies; only
    ''' Strutture and StruttureZNR are set, and each is Presente when its cost is positive.
    ''' </summary>
    Public Sub CalcolaMassimali_BONUS_FACCIATE(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa)
        On Error Resume Next

        For Each UI As MassimaleUI In MassimaliSpesa.MassimaliUI.Values
            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture)
                .SpesaMassima = .CostoComplessivo
                .Presente = (.CostoComplessivo > 0)
            End With

            With UI.Interventi(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR)
                .SpesaMassima = .CostoComplessivo
                .Presente = (.CostoComplessivo > 0)
            End With
        Next
    End Sub
#End Region

End Module
End Namespace
