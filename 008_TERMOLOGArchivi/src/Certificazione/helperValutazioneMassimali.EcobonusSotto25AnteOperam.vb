' Computes the ante-operam spending caps for the ECOBONUS_PARTICOMUNI_SOTTO_25 bonus and spreads
' them over the building's units. When a global flag is set, the work goes to the MiTE variant.
' Otherwise the project's intervention costs are turned into unit rates per square metre or per
' plant. Each unit then receives BACS, envelope, generator and solar thermal costs in proportion
' to its share, and whole per-plant generator costs are added at building level. Finally one
' warning is chosen and Calcola finalises the result. Building and project state is read from
' ClGlobal and prog rather than passed in.
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Edificio

Namespace Certificazione

   Partial Public Module helperValutazioneMassimali




      ''' <summary>
      ''' Returns a ValutazioneMassimaliSpesa whose per-unit and building entries have already been
      ''' passed through Calcola.
      ''' </summary>
      Public Function ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOTTO_25(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa

         ' Any runtime error skips the failing statement and execution carries on, so a result
         ' with some costs missing can still be returned. Floating-point division by zero on
         ' Single gives Infinity or NaN rather than raising, which is why the divisors below are
         ' guarded explicitly.
         On Error Resume Next
         ' With CostiMiTE set, none of the allocation below runs and the other routine's result is
         ' returned unchanged.
         If ClGlobal.prog.CostiMiTE Then
            Return ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOTTO_25(scenario, InfoInterventiAnteOperam, infoCompensi)
         Else
            ' v collects both the per-unit caps (MassimaliUI) and the building-wide caps
            ' (MassimaliEdificio) filled in below.
            Dim v As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)
            ' Rates default to zero, so when a divisor is zero the elements of that kind add a
            ' zero cost instead of an infinite one.
            Dim costo_intervento_su_Strutture_verticali = 0.0F
            Dim costo_intervento_su_Strutture_orizzontali = 0.0F

            Dim sum_superfici_vert = InfoInterventiAnteOperam.SupPareti
            Dim sum_superfici_orizz = InfoInterventiAnteOperam.SupOrizzontali

            ' Per-square-metre rate, for example a wall cost of 12000 over SupPareti 300 gives 40,
            ' so a unit with 50 m² of affected wall is charged 2000.
            If sum_superfici_vert > 0 Then costo_intervento_su_Strutture_verticali = prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo / sum_superfici_vert
            If sum_superfici_orizz > 0 Then costo_intervento_su_Strutture_orizzontali = prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo / sum_superfici_orizz

            Dim costo_Compenso_intervento_su_Strutture = 0.0F
            ' A single compensation rate is shared by both orientations, for example a
            ' compensation of 1500 over 300 + 200 m² gives 3 per m².
            If sum_superfici_vert > 0 OrElse sum_superfici_orizz > 0 Then costo_Compenso_intervento_su_Strutture = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso / (sum_superfici_vert + sum_superfici_orizz)

            Dim costo_intervento_su_Generatori_mis_invernale = 0.0F
            ' Heating replacement cost is split evenly per heating plant, for example 20000 over
            ' NrCentraliH 2 gives 10000 per plant.
            If InfoInterventiAnteOperam.NrCentraliH > 0 Then costo_intervento_su_Generatori_mis_invernale = prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo / InfoInterventiAnteOperam.NrCentraliH

            Dim costo_intervento_su_generatori_mis_estivo = 0.0F
            If InfoInterventiAnteOperam.NrCentraliW > 0 Then costo_intervento_su_generatori_mis_estivo = prog.InterventiProgetto.SostituzioneImpiantoACS_Costo / InfoInterventiAnteOperam.NrCentraliW

            Dim costoCompensoGeneratori = 0.0F
            ' The heating compensation is divided over heating and hot-water plant counts
            ' together, so a plant serving both can be charged it once per service.
            If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 Then costoCompensoGeneratori = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)

            Dim costo_intervento_su_Solare = 0.0F
            ' The solar rate stays zero unless the project flags a solar thermal installation and
            ' a positive solar surface exists.
            If prog.InterventiProgetto.InstallazioneSolareTermico Then
               If InfoInterventiAnteOperam.SupSolare > 0 Then costo_intervento_su_Solare = prog.InterventiProgetto.InstallazioneSolareTermico_Costo / InfoInterventiAnteOperam.SupSolare
            End If

            ' These flags drive only the warning chosen at the end; cost allocation does not
            ' depend on them.
            Dim boolNessunIntervento As Boolean = Not prog.InterventiProgetto.HaIntervento
            Dim boolProgettoSenzaCostoStrutture As Boolean = False
            Dim BoolProgettoSenzaCostoImpiantoSostituito As Boolean = False
            Dim boolProgettoSenzaCosto As Boolean = False

            ' CheckCosti receives the three flags and also returns the list of missing costs used
            ' in the warning text.
            Dim elencoCostiMancanti = prog.InterventiProgetto.CheckCosti(boolProgettoSenzaCostoStrutture, BoolProgettoSenzaCostoImpiantoSostituito, boolProgettoSenzaCosto)
            ' A missing structure cost or missing replaced-plant cost counts as a project without
            ' costs even if the third flag was not set.
            boolProgettoSenzaCosto = If(boolProgettoSenzaCostoStrutture OrElse BoolProgettoSenzaCostoImpiantoSostituito, True, boolProgettoSenzaCosto)

            ' Becomes True as soon as any generator under intervention qualifies, either in the
            ' unit loop or in the building loop. While it stays False, the generator warning can
            ' be raised.
            Dim boolProgettoSenzaGeneratori As Boolean = False

            ' Only the units listed in UnitàImmobiliariSuperbonus receive a share; other units get
            ' nothing.
            For Each clU In ClGlobal.edificio.UnitàImmobiliariSuperbonus
               Dim UiV = v.MassimaliUI(clU.GUID)
               ' The unit's surface comes from its default indexed member, keyed by the current
               ' project.
               Dim superficieUIMassimale As Single = clU(ClGlobal.prog)
               ' Building-level share, for example 80 m² over SupEdificio 400 gives 0.2, so a BACS
               ' cost of 5000 assigns 1000 to this unit. ZR is overwritten in the generator block,
               ' and the next unit recomputes it.
               Dim ZR = superficieUIMassimale / InfoInterventiAnteOperam.SupEdificio

               If prog.InterventiProgetto.BACS Then
                  UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS, scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * ZR, 0, 0, 0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * ZR)
               End If

               ' Either the under-25 or the over-25 insulation flag enables this block, but the
               ' rates come from the under-25 costs only.
               If prog.InterventiProgetto.IsolamentoOpacheMeno25 OrElse prog.InterventiProgetto.IsolamentoOpachePiu25 Then
                  If prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali OrElse prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then
                     For Each scopa As Elementi.Opaca In InfoInterventiAnteOperam.CopertureSoffitti
                        ' dammiSuperficie returns the area of this element attributed to the unit.
                        ' Elements with no area for the unit are skipped; otherwise the area is
                        ' multiplied by the horizontal rate and by the shared compensation rate.
                        Dim superficie_coinvolta As Single = dammiSuperficie(scopa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_orizzontali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                     For Each scopa As Elementi.Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                        Dim superficie_coinvolta As Single = dammiSuperficie(scopa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_orizzontali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                     For Each scpa As Elementi.Opaca In InfoInterventiAnteOperam.Pavimenti
                        Dim superficie_coinvolta As Single = dammiSuperficie(scpa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_orizzontali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                     For Each scpa As Elementi.Precalcolata In InfoInterventiAnteOperam.PavimentiPrecalcolate
                        Dim superficie_coinvolta As Single = dammiSuperficie(scpa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_orizzontali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                     ' Ground-contact floors use the STRU_VS_TERRENO type but still the horizontal
                     ' rate.
                     For Each scpa As Elementi.Pavimento In InfoInterventiAnteOperam.Terra
                        Dim superficie_coinvolta As Single = dammiSuperficie(scpa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_orizzontali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                  End If
                  ' Walls, opaque and precalculated, are the only elements charged at the vertical
                  ' rate.
                  If prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali OrElse prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then
                     For Each scpa As Elementi.Opaca In InfoInterventiAnteOperam.Pareti
                        Dim superficie_coinvolta As Single = dammiSuperficie(scpa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_verticali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                     For Each scpa As Elementi.Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                        Dim superficie_coinvolta As Single = dammiSuperficie(scpa.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, clU.GUID)
                        If superficie_coinvolta > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo_intervento_su_Strutture_verticali * superficie_coinvolta, 0, 0, 0, costo_Compenso_intervento_su_Strutture * superficie_coinvolta)
                     Next
                  End If
               End If

               If prog.InterventiProgetto.SostituzioneImpianto Then
                  If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS Then
                     ' Only active plants that ServeUI reports as serving this unit are
                     ' considered.
                     For Each cclT In ClGlobal.edificio.Get_CentraliTermiche_Attive(prog)
                        If cclT.ServeUI(clU.GUID, InfoInterventiAnteOperam.ZR) Then
                           For index As Integer = 0 To cclT.generatori_XML.Count - 1
                              ' Generators are scanned in list order, and reaching a cogeneration
                              ' unit stops the scan for that plant even if later generators would
                              ' qualify.
                              If cclT.generatori_XML(index).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then Exit For
                              ' The helper decides, also using the thermoregulation flag, whether
                              ' this generator can carry the cost.
                              Dim CaldaiaAte = Generatore_ECOBONUS_PARTICOMUNI_SOTTO_25_UI(cclT.generatori_XML(index), cclT, prog.InterventiProgetto.InstallazioneTermoregolazione)
                              If cclT.generatori_XML(index).OggettoIntervento AndAlso CaldaiaAte Then
                                 boolProgettoSenzaGeneratori = True
                                 If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso cclT.Serve_H AndAlso clU.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, cclT.GUID_SI_H, "STATODIFATTO") Then
                                    ' The share is recomputed against the surface of the plant
                                    ' system, for example 80 m² over a system surface of 320 gives
                                    ' 0.25 of the per-plant heating rate.
                                    ZR = superficieUIMassimale / InfoInterventiAnteOperam.SupSistemaImpiantistico(cclT.GUID_SI_H)
                                    UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo_intervento_su_Generatori_mis_invernale * ZR, 0, 0, 0, costoCompensoGeneratori * ZR)
                                 End If
                                 If prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso cclT.Serve_W AndAlso clU.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, cclT.GUID_SI_W, "STATODIFATTO") Then
                                    ZR = superficieUIMassimale / InfoInterventiAnteOperam.SupSistemaImpiantistico(cclT.GUID_SI_W)
                                    UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo_intervento_su_generatori_mis_estivo * ZR, 0, 0, 0, costoCompensoGeneratori * ZR)
                                 End If
                                 ' At most one generator per plant charges this unit, even when
                                 ' several are under intervention.
                                 Exit For
                              End If
                           Next
                        End If
                     Next
                  End If
               End If

               If prog.InterventiProgetto.InstallazioneSolareTermico Then
                  ' Solar plants come from the STATODIFATTO state, and only those with
                  ' StatoImpianto 0 are charged.
                  For Each cSola In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                     If cSola.StatoImpianto = 0 Then
                        If cSola.ServeUI(clU, InfoInterventiAnteOperam.ZR) Then
                           Dim superficieServita As Single = 0
                           Dim superficieSistemiImpiantistici As Single = 0
                           ' Served surface and system surface accumulate once for heating and
                           ' once for hot water, so a plant serving both counts the unit surface
                           ' twice.
                           If cSola.boolServoH AndAlso clU.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, cSola.GUID_SI_H, "STATODIFATTO") Then
                              superficieServita += superficieUIMassimale
                              superficieSistemiImpiantistici += InfoInterventiAnteOperam.SupSistemaImpiantistico(cSola.GUID_SI_H)
                           End If
                           If cSola.boolServoW AndAlso clU.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, cSola.GUID_SI_W, "STATODIFATTO") Then
                              superficieServita += superficieUIMassimale
                              superficieSistemiImpiantistici += InfoInterventiAnteOperam.SupSistemaImpiantistico(cSola.GUID_SI_W)
                           End If
                           ' The system surface cancels out, leaving rate times served surface.
                           ' For example, a rate of 100 with a unit of 80 m² serving both uses
                           ' gives 100 × 160 = 16000. No compensation is added for solar.
                           If superficieSistemiImpiantistici > 0 Then UiV.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, costo_intervento_su_Solare * superficieSistemiImpiantistici * superficieServita / superficieSistemiImpiantistici, 0, 0, 0, 0)
                        End If
                     End If
                  Next
               End If
            Next

            ' These are building-level totals: each active plant serving heating or hot water adds
            ' its whole per-plant cost, not a share.
            If prog.InterventiProgetto.SostituzioneImpianto Then
               ' Unlike the unit loop, every non-cogeneration generator qualifies here without
               ' calling the helper, and the plant need not serve any particular unit.
               If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS Then
                  For Each cclT In ClGlobal.edificio.Get_CentraliTermiche_Attive(prog)
                     If cclT.Serve_H OrElse cclT.Serve_W Then
                        For index As Integer = 0 To cclT.generatori_XML.Count - 1
                           Dim CaldaiaAte As Boolean = False
                           Select Case cclT.generatori_XML(index).categoria
                              Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                 Exit For
                              Case Else
                                 CaldaiaAte = True
                           End Select
                           ' The first generator under intervention fixes the plant's
                           ' contribution, and Exit For then stops the scan.
                           If cclT.generatori_XML(index).OggettoIntervento AndAlso CaldaiaAte Then
                              boolProgettoSenzaGeneratori = True
                              If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso cclT.Serve_H Then
                                 v.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo_intervento_su_Generatori_mis_invernale, 0, 0, 0, costoCompensoGeneratori)
                              End If
                              If prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso cclT.Serve_W Then
                                 v.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo_intervento_su_generatori_mis_estivo, 0, 0, 0, costoCompensoGeneratori)
                              End If
                              Exit For
                           End If
                        Next
                     End If
                  Next
               End If
            End If

            ' Only one warning is kept: no interventions takes precedence over missing costs,
            ' which takes precedence over missing generators.
            If boolNessunIntervento Then
               v.Warning = Warning_ProgettoSenzaInterventi
            Else
               If boolProgettoSenzaCosto Then
                  ' Each missing cost from CheckCosti becomes its own bulleted line on a new line.
                  v.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbNewLine & " " & TERMOLOG.Strumenti.ControlliStringhe.ElencoPuntato & " " & String.Join(vbNewLine & " " & TERMOLOG.Strumenti.ControlliStringhe.ElencoPuntato & " ", elencoCostiMancanti))
               Else
                  ' The generator warning is raised only when a heating or hot-water replacement
                  ' is requested and no generator under intervention was found in either loop.
                  If Not boolProgettoSenzaGeneratori Then
                     If prog.InterventiProgetto.SostituzioneImpianto Then
                        If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS Then
                           v.Warning = Warning_ProgettoSenzaGeneratori
                        End If
                     End If
                  End If
               End If
            End If

            ' Calcola runs after all AddCostoIntervento calls and the warning, so every cost is in
            ' place before the caps are computed.
            v.Calcola(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, scenario.ValutazioneDetrazioni, infoCompensi)

            Return v
         End If

      End Function


   End Module
End Namespace
