' Builds spending-cap assessments for two bonus cases: common-part Ecobonus works under 25,000 m2,
' and the general Ecobonus. Each Valuta function creates a ValutazioneMassimaliSpesa for
' ClGlobal.edificio and splits each intervention's cost, VAT, other costs and fee among the units
' in UnitàImmobiliariSuperbonus, recording the shares in MassimaliUI. Some generator costs go to
' MassimaliEdificio instead. Each function then sets at most one warning and finishes by calling
' Calcola for its bonus type. CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOTTO_25 sets the caps on
' those same entries by dividing fixed amounts by each entry's PercentualeBonus. Every routine
' reads shared state from ClGlobal and runs under On Error Resume Next.
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Strumenti.HNumbers
Imports TERMOLOG.Archivi.Compensi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.BonusFiscali
Namespace Certificazione
Partial Public Module helperValutazioneMassimali


#Region "03 - Valutazione massimali di spesa - ECOBONUS PARTI COMUNI SOTTO 25.000 m2"

    ''' <summary>
    ''' Distributes the costs of BACS, insulation, heat generators and new solar thermal plants
    ''' among units, then sets a warning and runs Calcola. Unit shares are computed per
    ''' intervention: surface of the unit over the surface of the element or system being served.
    ''' Fees use per-square-metre or per-plant rates computed once before the loop.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25(scenario As Scenario, InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa
        ' A statement that throws, such as a failed lookup, is skipped and execution continues, so
        ' the caller still receives the partly filled result.
        On Error Resume Next

        ' Assigning to the function name sets the return value; the rest of the body then fills
        ' that same object through the function name.
        ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25 = New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ' The variable names are crossed with what they hold: compensoMassaIsolante2 receives
        ' SupPareti and compensoMassaIsolanteStruttVert receives SupOrizzontali. Both only feed
        ' the sum below.
        Dim compensoMassaIsolante2 As Single = InfoInterventiAnteOperam.SupPareti
        Dim compensoMassaIsolanteStruttVert As Single = InfoInterventiAnteOperam.SupOrizzontali
        Dim compensoMassaIsolante As Single
        ' Turns the insulation fee into a rate per square metre. For example, a fee of 3000 over
        ' 200 m2 of walls plus 100 m2 of horizontal surfaces gives 10 per m2. When both surfaces
        ' are zero the rate stays 0, which avoids a division by zero.
        If compensoMassaIsolante2 > 0 OrElse compensoMassaIsolanteStruttVert > 0 Then
            compensoMassaIsolante = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso / (compensoMassaIsolante2 + compensoMassaIsolanteStruttVert)
        End If

        Dim compensoGeneratore As Single
        ' Fee per heating or hot-water central. For example, a fee of 2000 with one H central and
        ' one W central gives 1000 each. When there are no centrals the rate stays 0.
        If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 Then
            compensoGeneratore = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)
        End If


        ' Read only at the end, where it gives the "no interventions" warning priority over every
        ' other warning.
        Dim unoSenzaInterventi As Boolean = Not ClGlobal.prog.InterventiProgetto.HaIntervento

        Dim progettoHaComputoConCosto As Boolean = False
        Dim erroreComputoConCosto_Strutture As Boolean = False
        Dim erroreComputoConCosto_Generatori As Boolean = False
        ' The three flags are passed into CheckCosti and read after the loops to choose the
        ' missing-cost warning. The returned list is joined into that warning's text.
        Dim elencoErrori = ClGlobal.prog.InterventiProgetto.CheckCosti(progettoHaComputoConCosto, erroreComputoConCosto_Strutture, erroreComputoConCosto_Generatori)

        ' Becomes True when any generator qualifies, in either the per-unit loop or the
        ' building-level loop. If it stays False while a heating or hot-water replacement is
        ' requested, the "no generators" warning is issued.
        Dim interventiSostituzioneImpiantoApplicabili As Boolean = False


        For Each unitaImm In ClGlobal.edificio.UnitàImmobiliariSuperbonus

            ' Per-unit entry keyed by the unit GUID; every cost added in this iteration
            ' accumulates into it.
            Dim massEdif = ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.MassimaliUI.Item(unitaImm.GUID)

            ' The unit's default indexed member, given the project, supplies the unit surface.
            ' That surface is the numerator of the BACS and generator share factors.
            Dim supIntervento As Single = unitaImm(ClGlobal.prog)

            Dim costoIntervento2 As Single = 0
            Dim fattEdif As Single = 0


            'BACS
            If ClGlobal.prog.InterventiProgetto.BACS Then

                ' Unit share of the whole building. For example, a unit of 80 m2 in a 400 m2
                ' building gives 0.2, so a BACS cost of 10000 contributes 2000, and VAT, other
                ' costs and fee are scaled the same way.
                fattEdif = supIntervento / InfoInterventiAnteOperam.SupEdificio
                costoIntervento2 = scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.CostoMiTE
                massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS,
                                        costoIntervento2 * fattEdif,
                                        scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * fattEdif,
                                        scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * fattEdif,
                                        compenso:=infoCompensi.ImpiantiMeccanici.BACS.Compenso * fattEdif)
            End If


            'strutture edilizie
            If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 OrElse
                ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 Then

                'superfici orizzontali (copertura e pavimenti verso esterno \ cantine)
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali OrElse
                    ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then


                    ' For each opaque roof or ceiling, dammiSuperficie returns the part of the
                    ' element inside this unit. Elements with no area in the unit are skipped.
                    For Each elem In InfoInterventiAnteOperam.CopertureSoffitti
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            ' Cost share is the unit's part of the element over the element's
                            ' total area. For example, 10 m2 of a 50 m2 roof gives 0.2, so costs
                            ' of 5000 + 1000 contribute 1200. The fee is not scaled by this
                            ' factor; it uses the per-m2 rate times the 10 m2.
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                    costoIntervento2 * fattEdif,
                                                    elem.IVA * fattEdif,
                                                    compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next
                    ' Precalculated structures use Uso_Precal as the total-area denominator
                    ' instead of the default indexer used for modelled opaque structures.
                    For Each elem In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam.Uso_Precal(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                    costoIntervento2 * fattEdif,
                                                    elem.IVA * fattEdif,
                                                    compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next

                    'pavimenti verso esterno
                    For Each elem In InfoInterventiAnteOperam.Pavimenti
                        ' Floors toward the outside follow the same pattern as the roof loop, with
                        ' the default indexer as the total-area denominator.
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                    costoIntervento2 * fattEdif,
                                                    elem.IVA * fattEdif,
                                                    compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next
                    ' Precalculated floors use Uso_Precal as the denominator, as precalculated
                    ' roofs do.
                    For Each elem In InfoInterventiAnteOperam.PavimentiPrecalcolate
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam.Uso_Precal(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                    costoIntervento2 * fattEdif,
                                                    elem.IVA * fattEdif,
                                                    compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next

                    'pavimenti contro terra 
                    For Each elem In InfoInterventiAnteOperam.Terra
                        ' Ground-contact floors use the STRU_VS_TERRENO structure type and take
                        ' their total area from Uso_Terra.
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam.Uso_Terra(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                    costoIntervento2 * fattEdif,
                                                    elem.IVA * fattEdif,
                                                    compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next
                End If

                'pareti
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali OrElse
                    ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then

                    ' Walls are added only when a vertical insulation flag is set. Their costs go
                    ' into the same Strutture bucket as horizontal surfaces.
                    For Each elem In InfoInterventiAnteOperam.Pareti
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                        costoIntervento2 * fattEdif,
                                                        elem.IVA * fattEdif,
                                                        compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next
                    ' Precalculated walls are apportioned over Uso_Precal, like the other
                    ' precalculated elements.
                    For Each elem In InfoInterventiAnteOperam.ParetiPrecalcolate
                        Dim supIntervento1 = dammiSuperficie(elem.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, unitaImm.GUID)
                        If supIntervento1 > 0 Then
                            fattEdif = supIntervento1 / InfoInterventiAnteOperam.Uso_Precal(elem.Id)
                            costoIntervento2 = elem.CostoMiTE + elem.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture,
                                                        costoIntervento2 * fattEdif,
                                                        elem.IVA * fattEdif,
                                                        compenso:=compensoMassaIsolante * supIntervento1)
                        End If
                    Next
                End If


            End If


            'impianti
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then


                'sostituzione sistemi termici
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                    ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                    ' Only centrals returned as active for the three "STATODIFATTO" arguments are
                    ' examined, and each one only if it serves this unit.
                    For Each centrale In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO")

                        If centrale.ServeUI(unitaImm.GUID, InfoInterventiAnteOperam.ZR) Then

                            ' Generators are scanned in list order, and the scan stops at the
                            ' first cogeneration unit. Generators after it are never examined
                            ' here; cogeneration is handled at building level further down.
                            For i = 0 To centrale.generatori_XML.Count - 1
                                If centrale.generatori_XML(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then Exit For
                                Dim validoECOBONUS_PARTICOMUNI_SOTTO_25 As Boolean = Generatore_ECOBONUS_PARTICOMUNI_SOTTO_25_UI(centrale.generatori_XML(i), centrale, ClGlobal.prog.InterventiProgetto.InstallazioneTermoregolazione)

                                ' The first generator that is part of the intervention and passes
                                ' the validity check attributes the whole central's cost to this
                                ' unit. The Exit For below keeps the central from being counted
                                ' again for its other generators.
                                If centrale.generatori_XML(i).OggettoIntervento AndAlso validoECOBONUS_PARTICOMUNI_SOTTO_25 Then
                                    interventiSostituzioneImpiantoApplicabili = True

                                    If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso
                                        centrale.Serve_H AndAlso
                                        unitaImm.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, centrale.GUID_SI_H) Then

                                        ' Unit share of the heating system. For example, a 100 m2
                                        ' unit on a 500 m2 system gives 0.2, so a central costing
                                        ' 20000 contributes 4000. The per-central fee is scaled by
                                        ' the same factor.
                                        fattEdif = supIntervento / InfoInterventiAnteOperam.SupSistemaImpiantistico(centrale.GUID_SI_H)
                                        costoIntervento2 = centrale.CostoMiTE + centrale.CostoNonMiTE
                                        massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                costoIntervento2 * fattEdif,
                                                                centrale.IVA * fattEdif,
                                                                compenso:=compensoGeneratore * fattEdif)

                                    End If

                                    ' Hot water is attributed independently of heating. A central
                                    ' serving both services adds its cost once for each service,
                                    ' each time scaled by that system's share.
                                    If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso
                                        centrale.Serve_W AndAlso
                                        unitaImm.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, centrale.GUID_SI_W) Then

                                        fattEdif = supIntervento / InfoInterventiAnteOperam.SupSistemaImpiantistico(centrale.GUID_SI_W)
                                        costoIntervento2 = centrale.CostoMiTE + centrale.CostoNonMiTE
                                        massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                costoIntervento2 * fattEdif,
                                                                centrale.IVA * fattEdif,
                                                                compenso:=compensoGeneratore * fattEdif)

                                    End If

                                    ' Stops after the first qualifying generator so that each
                                    ' central is charged at most once per service for this unit.
                                    Exit For
                                End If
                            Next

                        End If

                    Next
                End If

            End If

            'solare termico
            If ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then
                ' Only solar thermal plants whose state is Nuovo and that serve this unit are
                ' charged.
                For Each solareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                    If solareTermico.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then
                        If solareTermico.ServeUI(unitaImm, InfoInterventiAnteOperam.ZR) Then

                            ' The returned share multiplies cost and VAT directly. No fee is
                            ' passed for solar thermal.
                            Dim supIntervento1 = dammiRipartizioneSolare(solareTermico, unitaImm, InfoInterventiAnteOperam.ZR, InfoInterventiAnteOperam.dictSupSI, True)
                            costoIntervento2 = solareTermico.CostoMiTE + solareTermico.CostoNonMiTE
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico,
                                                    costoIntervento2 * supIntervento1,
                                                    solareTermico.IVA * supIntervento1)
                        End If
                    End If
                Next
            End If

        Next


        'interventi sulle parti comuni
        'A) 5 correttivo per correggere gli interventi fatti sull'EDIFICIO,


        If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then

            If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                ' Building-level pass for common parts: centrals that do not serve heating are
                ' skipped entirely, even when hot-water replacement is requested.
                For Each centrale In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO")
                    If Not centrale.Serve_H Then
                        Continue For
                    End If
                    ' Only cogeneration generators qualify here, which complements the per-unit
                    ' loop that stops at them.
                    For i = 0 To centrale.generatori_XML.Count - 1
                        Dim validoECOBONUS_PARTICOMUNI_SOTTO_25 As Boolean = False
                        Select Case centrale.generatori_XML.Item(i).categoria
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                validoECOBONUS_PARTICOMUNI_SOTTO_25 = True
                        End Select

                        If centrale.generatori_XML(i).OggettoIntervento AndAlso validoECOBONUS_PARTICOMUNI_SOTTO_25 Then
                            interventiSostituzioneImpiantoApplicabili = True

                            If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso
                                centrale.Serve_H Then
                                ' The full central cost, VAT and per-central fee go to
                                ' MassimaliEdificio with no unit share factor.
                                ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                    centrale.CostoMiTE + centrale.CostoNonMiTE,
                                                                    centrale.IVA,
                                                                    compenso:=compensoGeneratore)
                            End If

                            If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso
                                centrale.Serve_W Then
                                ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                    centrale.CostoMiTE + centrale.CostoNonMiTE,
                                                                    centrale.IVA,
                                                                    compenso:=compensoGeneratore)
                            End If

                            ' One qualifying generator is enough; the central is charged once.
                            Exit For
                        End If
                    Next
                Next

            End If

        End If

        ' Only one warning is set, in this priority: no interventions, then missing costs, then no
        ' applicable generators.
        If unoSenzaInterventi Then
            ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.Warning = Warning_ProgettoSenzaInterventi
        ElseIf (progettoHaComputoConCosto = True OrElse
            erroreComputoConCosto_Strutture = True OrElse
            erroreComputoConCosto_Generatori = True) Then
            Dim testoWarning As String = Warning_ProgettoSenzaCosto
            Dim descrComputoNonCompilato As String
            ' If several flags are set, the later assignments overwrite the earlier ones, so the
            ' Generatori text wins over Strutture, and Strutture wins over Relazione.
            If progettoHaComputoConCosto Then descrComputoNonCompilato = "nel menu Relazione nella sezione «Dettagli e costi degli interventi»"
            If erroreComputoConCosto_Strutture Then descrComputoNonCompilato = "nel menu Strutture nella sezione «Computo»"
            If erroreComputoConCosto_Generatori Then descrComputoNonCompilato = "nel menu Generatori nella sezione «Computo»"

            ' The location text and the error list are the two format arguments. Each error is
            ' placed on its own line and prefixed by a space, the bullet and a space. For example,
            ' errors A and B become a line break, " <bullet> A", a line break, " <bullet> B".
            ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.Warning = String.Format(testoWarning, descrComputoNonCompilato, vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", elencoErrori))

        ElseIf interventiSostituzioneImpiantoApplicabili = False Then
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                    ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                    ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.Warning = Warning_ProgettoSenzaGeneratori
                End If
            End If
        End If

        ' Runs only after all unit and building costs have been added, so Calcola sees the
        ' complete totals.
        ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25.Calcola(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, scenario.ValutazioneDetrazioni, infoCompensi)

    End Function


    ''' <summary>
    ''' Sets SpesaMassima and Presente on the ECOBONUS_PARTICOMUNI_SOTTO_25 entries: one generator
    ''' entry at building level, and Strutture, Generatore, SolareTermico and BACS entries for each
    ''' unit.
    ''' </summary>
    Public Sub CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOTTO_25(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa, detrazioni As ValutazioneDetrazioni)
        ' A failing statement, for example a missing Interventi entry, is skipped, and the
        ' remaining caps are still set.
        On Error Resume Next

        Dim InterventoTrainante As Boolean = detrazioni.DatiInput.InterventoSuStruttureTrainante


        ' The cap is divided by the entry's bonus percentage. For example, with a PercentualeBonus
        ' of 50, 10000000 / 50 gives a SpesaMassima of 200000.
        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Generatore)
            .SpesaMassima = 10000000 / .PercentualeBonus
            ' An entry counts as present only when some cost was accumulated into it; a zero or
            ' negative total leaves it absent.
            .Presente = .CostoComplessivo > 0
        End With

        'massimali UI

        For Each massUI In MassimaliSpesa.MassimaliUI.Values

            ' Per-unit structure cap, computed by the same division. For example, 6000000 / 50
            ' gives 120000.
            With massUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture)
                .SpesaMassima = 6000000 / .PercentualeBonus
                .Presente = .CostoComplessivo > 0
            End With

            ' The per-unit generator cap uses a smaller base than the building-level generator
            ' cap.
            With massUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Generatore)
                .SpesaMassima = 3000000 / .PercentualeBonus
                .Presente = .CostoComplessivo > 0
            End With

            ' Solar thermal shares the structure base of 6000000.
            With massUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.SolareTermico)
                .SpesaMassima = 6000000 / .PercentualeBonus
                .Presente = .CostoComplessivo > 0
            End With

            ' BACS has the smallest base. For example, 1500000 / 50 gives 30000.
            With massUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.BACS)
                .SpesaMassima = 1500000 / .PercentualeBonus
                .Presente = .CostoComplessivo > 0
            End With

        Next


    End Sub


#End Region


#Region "03 - Valutazione massimali di spesa - ECOBONUS"

    ''' <summary>
    ''' Works in two passes over scenario.Sostituzioni. The first totals areas and output costs per
    ''' category to derive fee rates and the zero-cost warning. The second apportions each
    ''' replacement's cost, VAT, other costs and fee to every unit in proportion to the unit's area
    ''' or system share. Calcola then runs for ECOBONUS.
    ''' </summary>
    Public Function ValutaMassimali_ECOBONUS(scenario As Scenario, sostituzioniApplicate As Boolean, infoCompensi As ClassInfoPerc, collezionezone As clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa
        On Error Resume Next

        ValutaMassimali_ECOBONUS = New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)


        Dim mqEdif As Double = ClGlobal.edificio.Superficie_2013Superbonus
        ' The per-system split of unit surfaces, used only for generator replacements in the
        ' second pass.
        Dim RipartizioneSI As Dictionary(Of String, Single) = dammiRipartizioneSI(ClGlobal.edificio.UnitàImmobiliariSuperbonus, collezionezone)
        Dim avvisoCostoZeroPresente As Boolean = False

        'Sum serramenti opachi
        Dim sommaSupSerramentiTrasp As Single
        Dim sommaSupSerramentiOpachi As Single
        Dim sommaCompesoSerramentiTrasp As Single
        Dim sommaCompesoSerramentiOpachi As Single
        Dim sommaArea_Generatori As Single

        ' First pass: builds the totals that the fee rates below are divided by.
        For Each sost As Sostituzione In scenario.Sostituzioni


            Select Case sost.Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA

                    ' Chooses the structure id after or before the replacement, depending on
                    ' sostituzioniApplicate. An id of 0 means there is no structure, and the
                    ' replacement is skipped.
                    Dim id As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                    If id = 0 Then
                        Continue For
                    End If

                    Select Case sost.TipoStruttura

                        ' Windows and doors both go into the transparent totals; other structure
                        ' kinds are ignored in this pass.
                        Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA,
                        Sostituzione.E_TIPO_STRUTTURAS.E_PORTA

                            sommaSupSerramentiTrasp += sost.Area
                            sommaCompesoSerramentiTrasp += sost.CostoOutput
                            ' A zero output cost raises the warning only when the cost category is
                            ' provided for.
                            If sost.CostoOutput = 0 AndAlso sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then avvisoCostoZeroPresente = True

                    End Select

                'Pellicole

                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE,
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE,
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE


                    ' Films, shading and closures go into the separate opaque totals, which later
                    ' give the Schermature fee rate.
                    sommaSupSerramentiOpachi += sost.Area
                    sommaCompesoSerramentiOpachi += sost.CostoOutput
                    If sost.CostoOutput = 0 AndAlso sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then avvisoCostoZeroPresente = True


                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    ' For a generator replacement, the new central is examined only if it serves
                    ' heating.
                    Dim cent As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)
                    If cent.Serve_H Then
                        For Each gen As clGeneratoreBase_XML In cent.generatori_XML

                            ' Only the first biomass generator or condensing gas or fossil
                            ' generator counts. The replacement's output cost is added once, and
                            ' despite its name sommaArea_Generatori sums costs, not areas.
                            Select Case gen.categoria
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA 'L’installazione di generatori tradizionali, multifunzione e ibridi è consentita solo se questi ultimi consistono in generatori da includere nel sistema ibrido come definito al paragrafo 1.1 e se la generazione di calore è affidata prioritariamente alla generatrice a servizio dell’impianto a pompa di calore.

                                    sommaArea_Generatori += sost.CostoOutput
                                    If sost.CostoOutput = 0 AndAlso sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then avvisoCostoZeroPresente = True

                                    Exit For

                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                                    If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then

                                        sommaArea_Generatori += sost.CostoOutput
                                        If sost.CostoOutput = 0 AndAlso sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then avvisoCostoZeroPresente = True

                                        Exit For

                                    End If

                            End Select

                        Next

                    End If

            End Select

        Next

        ' The zero-cost warning is issued only when the project uses MiTE costs.
        If avvisoCostoZeroPresente AndAlso ClGlobal.prog.CostiMiTE Then
            ValutaMassimali_ECOBONUS.Warning = Warning_InterventoSenzaCosto
        End If

        'Compenso
        Dim CompensoSuperfSerrMiTE_A As Single
        Dim CompensoSuperfSerrMiTE_T As Single
        Dim CompensoMiteSenzaSerr As Single
        Dim CompensoMiteSenzaOpac As Single


        ' Splits the window-and-door fee in proportion to the two cost totals, then divides each
        ' part by its area. For example, a fee of 1000 with costs of 30000 and 10000 gives 750 and
        ' 250; over 50 m2 and 25 m2 that is 15 and 10 per m2.
        If sommaCompesoSerramentiTrasp > 0 OrElse sommaCompesoSerramentiOpachi > 0 Then
            CompensoSuperfSerrMiTE_A = infoCompensi.OpereEdilizie.Serramenti.Compenso * sommaCompesoSerramentiTrasp / (sommaCompesoSerramentiTrasp + sommaCompesoSerramentiOpachi)
            CompensoSuperfSerrMiTE_T = infoCompensi.OpereEdilizie.Serramenti.Compenso - CompensoSuperfSerrMiTE_A
            If sommaSupSerramentiTrasp > 0 Then CompensoMiteSenzaSerr = CompensoSuperfSerrMiTE_A / sommaSupSerramentiTrasp
            If sommaSupSerramentiOpachi > 0 Then CompensoMiteSenzaOpac = CompensoSuperfSerrMiTE_T / sommaSupSerramentiOpachi
        End If

        Dim CompensoMiteGenerat As Single
        ' Fee per unit of generator cost. For example, a fee of 2000 over 40000 of replacement
        ' cost gives 0.05, so a 30000 replacement later earns 1500 before the unit share is
        ' applied.
        If sommaArea_Generatori > 0 Then
            CompensoMiteGenerat = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / sommaArea_Generatori
        End If


        ' Second pass: every replacement is evaluated again for each unit, against that unit's own
        ' area or system share.
        For Each unitaimm In ClGlobal.edificio.UnitàImmobiliariSuperbonus

            Dim massEdif = ValutaMassimali_ECOBONUS.MassimaliUI(unitaimm.GUID)

            For Each sost As Sostituzione In scenario.Sostituzioni

                ' Read before the type switch, so every kind of replacement scales the same three
                ' amounts.
                Dim costoIntervento2 = sost.CostoIntervento.Costo
                Dim costoIntervento5 = sost.CostoIntervento.CostoAltri
                Dim costoIntervento9 = sost.CostoIntervento.IVA
                Dim fatt As Single = 0

                Select Case sost.Tipo

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA

                        Dim id As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                        If id = 0 Then
                            Continue For
                        End If

                        Dim supFinestra As Single


                        Select Case sost.TipoStruttura

                            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                                ' The window's area inside this unit, capped at the replacement
                                ' area so that the factor never exceeds 1. For example, 4 m2 of a
                                ' 16 m2 replacement gives 0.25 of the cost.
                                supFinestra = dammiSuperficie(id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, unitaimm.GUID)

                                If supFinestra > sost.Area Then supFinestra = sost.Area

                                If sost.Area > 0 Then
                                    fatt = supFinestra / sost.Area
                                    massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                costoIntervento2 * fatt,
                                                                costoIntervento9 * fatt,
                                                                costoIntervento5 * fatt
                                                            )
                                End If

                                ' The fee is added outside the area check and uses the capped area
                                ' times the per-m2 rate for windows and doors.
                                massEdif.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += CompensoMiteSenzaSerr * supFinestra

                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA


                                ' Doors use their own area helper but share the window-and-door
                                ' fee rate and the Serramenti bucket.
                                Dim supPorta As Single = dammiSuperficiePorta(id, collezionezone, unitaimm.GUID)

                                If supPorta > sost.Area Then supPorta = sost.Area

                                If sost.Area > 0 Then
                                    fatt = supPorta / sost.Area
                                    massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                            costoIntervento2 * fatt,
                                                            costoIntervento9 * fatt,
                                                            costoIntervento5 * fatt
                                                        )
                                End If

                                massEdif.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += CompensoMiteSenzaSerr * supPorta

                        End Select

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE,
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE,
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE

                        Dim estensioneInterventoFinestre As List(Of Integer) = Nothing

                        ' When the replacement applies to a selection, each selected structure id
                        ' is converted to its window structure id. Ids that find no window are
                        ' dropped.
                        If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Selezione AndAlso sost.Estensione.Count > 0 Then

                            estensioneInterventoFinestre = New List(Of Integer)
                            For Each strId In sost.Estensione
                                Dim strutturaFinestra = RecuperaStrutturaFinestra(strId)
                                If strutturaFinestra IsNot Nothing Then
                                    estensioneInterventoFinestre.Add(strutturaFinestra.id)
                                End If
                            Next

                        End If


                        ' With no selection, all windows of the unit count; otherwise only the
                        ' selected windows' areas in the unit are added up.
                        Dim supInterventoFinestre As Single = 0
                        If estensioneInterventoFinestre Is Nothing Then
                            supInterventoFinestre = dammiSuperficie(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, unitaimm.GUID)
                        Else
                            For Each strId In estensioneInterventoFinestre
                                supInterventoFinestre += dammiSuperficie(strId, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, unitaimm.GUID)
                            Next
                        End If

                        ' The cap keeps the share at or below 1, as it does for windows and doors.
                        If supInterventoFinestre > sost.Area Then supInterventoFinestre = sost.Area

                        If sost.Area > 0 Then
                            fatt = supInterventoFinestre / sost.Area
                            massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Schermature,
                                                        costoIntervento2 * fatt,
                                                        costoIntervento9 * fatt,
                                                        costoIntervento5 * fatt)
                        End If

                        ' The fee uses the opaque per-m2 rate times the capped window area.
                        massEdif.Interventi(MassimaleIntervento.TipoInterventoMassimale.Schermature).Compenso += CompensoMiteSenzaOpac * supInterventoFinestre


                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        'Se sostituisco un generatore con un altro generatore
                        Dim cent As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)
                        ' Only centrals that are found, serve heating and serve this unit are
                        ' charged.
                        If cent IsNot Nothing Then

                            If cent.Serve_H Then

                                If cent.ServeUI(unitaimm.GUID, collezionezone) Then
                                    ' The unit's share of this central, computed from the system
                                    ' split built before the passes.
                                    Dim fatt2 As Single = dammiRipartizioneCentrale(cent, unitaimm, collezionezone, RipartizioneSI, False)

                                    ' The first biomass generator or condensing gas or fossil
                                    ' generator triggers a single charge, matching the condition
                                    ' used in the first pass. The fee is the per-cost rate times
                                    ' this replacement's output cost, times the unit share.
                                    For Each gen As clGeneratoreBase_XML In cent.generatori_XML
                                        Select Case gen.categoria
                                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                                massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                        costoIntervento2 * fatt2,
                                                                        costoIntervento9 * fatt2,
                                                                        costoIntervento5 * fatt2,
                                                                        compenso:=CompensoMiteGenerat * sost.CostoOutput * fatt2)
                                                Exit For
                                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                                If CType(gen, clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then

                                                    massEdif.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                    costoIntervento2 * fatt2,
                                                                    costoIntervento9 * fatt2,
                                                                    costoIntervento5 * fatt2,
                                                                    compenso:=CompensoMiteGenerat * sost.CostoOutput * fatt2)
                                                    Exit For

                                                End If
                                        End Select
                                    Next

                                End If

                            End If
                        End If

                End Select

            Next

        Next


        ' Runs after every unit has received its shares of every replacement.
        ValutaMassimali_ECOBONUS.Calcola(clSingoloBonus.E_TIPO_BONUS.ECOBONUS, scenario.ValutazioneDetrazioni, infoCompensi)


    End Function


#End Region

End Module
End Namespace
