' Spreads ecobonus intervention costs for the pre-intervention state over the building's units,
' then caps them per unit. The entry function either hands over to the MiTE variant, when the
' project's CostiMiTE flag is set, or spreads project-level costs by area: window and door costs
' per square metre, and heating and hot-water plant costs per thermal station, with professional
' fees split the same way. The MiTE variant instead takes each element's or station's own cost and
' IVA and scales it by the unit's share of that element or plant system. Both read shared state
' from ClGlobal.prog and ClGlobal.edificio, add amounts to each unit's MassimaleUI, store at most
' one warning, and finish with Calcola. CalcolaMassimali_ECOBONUS sets the per-unit spending caps
' and merges windows and shading into one capped entry when both are present.
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Strumenti

Namespace Certificazione
Partial Public Module helperValutazioneMassimali
#Region "Warning"




#End Region

#Region "ECOBONUS"

    ''' <summary>
    ''' Builds the per-unit ECOBONUS cost breakdown from project totals. Costs and fees are first
    ''' turned into per-m² or per-station rates. The unit loop then gives each unit a rate times its
    ''' own area, or a rate times its share of a plant system's surface.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_ECOBONUS (ByVal scenario As Scenario,
                                                        ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                        ByVal infoCompensi As Archivi.Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        ' With this handler a runtime error in any statement moves on to the next statement, so a
        ' failing step is skipped and the evaluation goes on.
        On Error Resume Next

        ' When the project uses MiTE costs, the MiTE variant takes over the whole evaluation and
        ' nothing below runs.
        If ClGlobal.prog.CostiMiTE Then
            Return ValutaMassimaliAnteOperamMiTE_ECOBONUS (scenario, InfoInterventiAnteOperam, infoCompensi)
        End If

        ' Accumulator for the result, built from the building and the scenario's deduction
        ' settings. Its MassimaliUI is looked up by unit GUID in the loop below.
        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa (ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        Dim SupSerramenti As Single = InfoInterventiAnteOperam.SupSerramenti
        Dim SupSchermature As Single = InfoInterventiAnteOperam.SupSchermature

        ' Project window cost spread over the total window area. A zero area gives a rate of 0, so
        ' the division is never done. Example: Serramenti_Costo 6000 over SupSerramenti 100 gives
        ' 60 per m².
        Dim CostoSerramentiUnitario As Single = If (SupSerramenti > 0, ClGlobal.prog.InterventiProgetto.Serramenti_Costo / SupSerramenti, 0)
        Dim CostoSchermatureUnitario As Single = If (SupSchermature > 0, ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo / SupSchermature, 0)

        Dim serramentoEditetoCompensoUnitario As Single
        Dim schermaturaEditetoCompensoUnitario As Single

        If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse
                ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then

            ' The window fee is split between windows and shading in proportion to their costs and
            ' then turned into per-m² rates. Example: fee 1000, window cost 3000 and shading cost
            ' 1000 give 750 and 250; over 50 m² of windows that is 15 per m². The guard above
            ' keeps the cost sum nonzero when both costs are non-negative.
            Dim compenso_Serramenti As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
            Dim compenso_Schermature As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso - compenso_Serramenti

            ' Each fee rate stays 0 when its area is 0, so those entries add no fee.
            If SupSerramenti > 0 Then serramentoEditetoCompensoUnitario = compenso_Serramenti / SupSerramenti
            If SupSchermature > 0 Then schermaturaEditetoCompensoUnitario = compenso_Schermature / SupSchermature
        End If

        Dim CostoCentraleRisc_Sup_Unitario As Single
        Dim CostoCentraleACS_Sup_Unitario As Single
        Dim editetoCentraleRiscCompensoUnitario As Single

        ' Heating plant cost divided by the number of heating stations, so each qualifying station
        ' carries an equal slice. The next line does the same for hot water.
        If InfoInterventiAnteOperam.NrCentraliH > 0 Then CostoCentraleRisc_Sup_Unitario = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo / InfoInterventiAnteOperam.NrCentraliH
        If InfoInterventiAnteOperam.NrCentraliW > 0 Then CostoCentraleACS_Sup_Unitario = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS_Costo / InfoInterventiAnteOperam.NrCentraliW

        If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse
                        InfoInterventiAnteOperam.NrCentraliW > 0 Then
            ' The heating fee is shared evenly by all heating and hot-water stations together.
            ' Example: fee 900 with 2 heating stations and 1 hot-water station gives 300 per
            ' station, and that rate is used for both heating and hot-water entries below.
            editetoCentraleRiscCompensoUnitario = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)
        End If

        ' True when the project declares no intervention; this is checked first when the warning
        ' is chosen.
        Dim ProgettoSenzaInterventi As Boolean = Not ClGlobal.prog.InterventiProgetto.HaIntervento
        Dim ProgettoSenzaCosto = False
        Dim ProgettoSenzaCostoGenerico = False
        Dim SomIndefinito = False
        ' CheckCosti fills the three flags by reference and returns the messages that are later
        ' listed in the missing-cost warning.
        Dim Validazioni = ClGlobal.prog.InterventiProgetto.CheckCosti (ProgettoSenzaCosto, ProgettoSenzaCostoGenerico, SomIndefinito)
        ' Folds the three flags into one that is true if any of them is true. Example: with only
        ' SomIndefinito set, the result is True.
        ProgettoSenzaCosto = If (ProgettoSenzaCosto OrElse ProgettoSenzaCostoGenerico, True, SomIndefinito)

        ' Set to True below when a station has a replaceable generator that is part of the
        ' intervention. While it stays False, the missing-generator warning can be raised.
        Dim ProgettoSenzaGeneratori As Boolean = False

        ' One pass per unit, and every amount added here is that unit's share. Units outside
        ' UnitàImmobiliariSuperbonus receive no amounts from this function.
        For Each Uim As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
            Dim Uim_SpesaMassimaliUI As MassimaleUI = MassimaliSpesa.MassimaliUI.Item (Uim.GUID)

            ' The unit's surface for the current project, read through the unit's default member.
            ' It is the numerator of every plant share below.
            Dim supUI As Single = Uim (ClGlobal.prog)

            ' Unit share of the whole building surface. The plant branches overwrite it with a
            ' share of the specific heating or hot-water system surface.
            Dim Part_superficie_UI As Single = supUI / InfoInterventiAnteOperam.SupEdificio
            Dim supUI_Intervento As Single
            '#Serramenti/Schermarure
            If        (ClGlobal.prog.InterventiProgetto.Serramenti  OrElse
                       ClGlobal.prog.InterventiProgetto.SchermatureMobili) AndAlso
                       (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse
                       InfoInterventiAnteOperam.Porte.Count > 0) Then

                '#Opache
                If ClGlobal.prog.InterventiProgetto.Serramenti Then
                    For Each porta1 As Archivi.Elementi.Opaca In InfoInterventiAnteOperam.Porte
                        ' Door area belonging to this unit. When the opaque-structure lookup
                        ' returns 0, the lookup is retried as an opening in an opaque structure.
                        supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento = 0 Then supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento > 0 Then
                            ' Door cost is the per-m² window rate times the door's area in this
                            ' unit, for example 60 × 2 m² = 120. The fee uses the per-m² window
                            ' fee rate the same way. The position where the MiTE variant passes
                            ' IVA is 0 here.
                            Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                     CostoSerramentiUnitario * supUI_Intervento,
                                                                     0,
                                                                     0,
                                                                     0,
                                                                     serramentoEditetoCompensoUnitario * supUI_Intervento)
                        End If
                    Next
                End If
                ' Windows are scanned even when only shading is selected, because one window can
                ' yield both a window entry and a shading entry.
                For Each serra1 As Archivi.Elementi.Finestra In InfoInterventiAnteOperam.Serramenti
                    supUI_Intervento = dammiSuperficie (serra1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, Uim.GUID)

                    If supUI_Intervento > 0 Then

                        ' A window counts as a replaced window when it is marked as an
                        ' intervention object or siTrasm is set. With siTrasm set, the same window
                        ' also qualifies for shading below.
                        If serra1.StrutturaOggettoIntervento OrElse
                           serra1.siTrasm Then
                            '#Serramento
                            If ClGlobal.prog.InterventiProgetto.Serramenti Then
                                Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                         CostoSerramentiUnitario * supUI_Intervento,
                                                                         0,
                                                                         0,
                                                                         0,
                                                                         serramentoEditetoCompensoUnitario * supUI_Intervento)
                            End If
                        End If
                        If serra1.siTrasmVetro OrElse serra1.siTrasm Then
                            '#Schermature
                            If ClGlobal.prog.InterventiProgetto.SchermatureMobili Then
                                ' The shading entry is skipped only when the window has both
                                ' boolNessunaSchermaturaMobile and SenzaTapparelle set; either one
                                ' alone still lets it be added.
                                If Not serra1.boolNessunaSchermaturaMobile OrElse
                                    Not serra1.SenzaTapparelle Then
                                    ' Shading uses the per-m² shading rate over the window's area
                                    ' in this unit, so the window area is the base rather than a
                                    ' separate shading area.
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Schermature,
                                                                             CostoSchermatureUnitario * supUI_Intervento,
                                                                             0,
                                                                             0,
                                                                             0,
                                                                             schermaturaEditetoCompensoUnitario * supUI_Intervento)
                                End If
                            End If
                        End If
                    End If
                Next

            End If ' If Intervento Serramenti/Schermature


            '#Impianto
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                    ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then

                    ' Only stations active in the STATODIFATTO state are considered.
                    For Each CentraleTermica As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive (ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                        ' Stations that do not serve heating, or do not serve this unit in zone
                        ' ZR, are skipped. So the hot-water cost below is added only by stations
                        ' that also serve heating.
                        If Not CentraleTermica.Serve_H OrElse
                       Not CentraleTermica.ServeUI (Uim.GUID, InfoInterventiAnteOperam.ZR) Then Continue For
                        For i As Integer = 0 To CentraleTermica.generatori_XML.Count - 1
                            Dim _Sostituisce_Generatore As Boolean = False
                            ' A generator qualifies for replacement if it is biomass, or if it is
                            ' gas or fossil-fuel and condensing; every other category leaves the
                            ' flag False.
                            Select Case CentraleTermica.generatori_XML (i).categoria
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    _Sostituisce_Generatore = True
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    If CType (CentraleTermica.generatori_XML (i), clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                                        _Sostituisce_Generatore = True
                                    End If
                            End Select

                            ' Only a qualifying generator that is also an intervention object
                            ' causes the station's cost to be added.
                            If CentraleTermica.generatori_XML (i).OggettoIntervento AndAlso
                               _Sostituisce_Generatore Then
                                ' Any such generator, in any unit, removes the condition for the
                                ' missing-generator warning.
                                ProgettoSenzaGeneratori = True
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso
                                    CentraleTermica.Serve_H AndAlso
                                    Uim.Get_Utilizza_Un_SI_H (InfoInterventiAnteOperam.ZR, CentraleTermica.GUID_SI_H, "STATODIFATTO") Then
                                    ' Share of the heating system surface that this unit covers.
                                    ' Example: a unit of 80 m² in a 400 m² system gives 0.2, so a
                                    ' station cost of 10000 adds 2000 and a fee of 300 adds 60.
                                    Part_superficie_UI = supUI / InfoInterventiAnteOperam.SupSistemaImpiantistico (CentraleTermica.GUID_SI_H)
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                             CostoCentraleRisc_Sup_Unitario * Part_superficie_UI,
                                                                             0,
                                                                             0,
                                                                             0,
                                                                             editetoCentraleRiscCompensoUnitario * Part_superficie_UI)
                                End If

                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso
                                   CentraleTermica.Serve_W AndAlso
                                   Uim.Get_Utilizza_Un_SI_W (InfoInterventiAnteOperam.ZR, CentraleTermica.GUID_SI_W, "STATODIFATTO") Then

                                    ' The hot-water share uses the hot-water system's surface,
                                    ' while the fee rate is the same per-station heating fee used
                                    ' above.
                                    Part_superficie_UI = supUI / InfoInterventiAnteOperam.SupSistemaImpiantistico (CentraleTermica.GUID_SI_W)
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                             CostoCentraleACS_Sup_Unitario * Part_superficie_UI,
                                                                             0,
                                                                             0,
                                                                             0,
                                                                             editetoCentraleRiscCompensoUnitario * Part_superficie_UI)
                                End If
                                ' Stops after the first qualifying generator, so a station is
                                ' charged once per unit however many of its generators qualify.
                                Exit For
                            End If
                        Next
                    Next
                End If

            End If

        Next

        ' Only one warning is stored, in priority order: no interventions, then missing costs,
        ' then a plant replacement selected with no qualifying generator.
        If ProgettoSenzaInterventi Then

            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi

        Else
            'stringa 2 - ci sono interventi senza costo
            If ProgettoSenzaCosto Then
                ' The location hint here always points to the intervention details section. The
                ' CheckCosti messages are joined into a list, each on a new line after a space,
                ' ElencoPuntato and a space.
                MassimaliSpesa.Warning = String.Format (Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbNewLine & " " & ControlliStringhe.ElencoPuntato & " " & String.Join (vbNewLine & " " & ControlliStringhe.ElencoPuntato & " ", Validazioni))

            Else
                'stringa 3 - non ci sono generatori selezionati ma ci sono interventi su generatore
                If Not ProgettoSenzaGeneratori AndAlso
                   ClGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso
                   (ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                   ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS) Then
                    MassimaliSpesa.Warning = Warning_ProgettoSenzaGeneratori
                End If
            End If
        End If

        ' Runs only after every unit has been filled, so the caps apply to the complete per-unit
        ' totals.
        MassimaliSpesa.Calcola (E_TIPO_BONUS.ECOBONUS, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa
    End Function

    ''' <summary>
    ''' MiTE variant: costs and IVA come from each element or station itself rather than from
    ''' project totals. They are scaled by the unit's share of that element's area or of the plant
    ''' system's surface. Fees are still spread per m² or per station, as in
    ''' ValutaMassimaliAnteOperam_ECOBONUS.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_ECOBONUS (ByVal scenario As Scenario,
                                                          ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                          ByVal infoCompensi As Archivi.Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        ' As in the non-MiTE function, a runtime error skips to the next statement.
        On Error Resume Next

        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa (ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        Dim SupSerramenti As Single = InfoInterventiAnteOperam.SupSerramenti
        Dim SupSchermature As Single = InfoInterventiAnteOperam.SupSchermature

        Dim serramentoEditetoCompensoUnitario As Single
        Dim schermaturaEditetoCompensoUnitario As Single

        ' Same fee split as the non-MiTE function; the per-m² fee rates do not depend on MiTE
        ' costs.
        If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse
            ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then

            Dim compenso_Serramenti As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
            Dim compenso_Schermature As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso - compenso_Serramenti

            If SupSerramenti > 0 Then serramentoEditetoCompensoUnitario = compenso_Serramenti / SupSerramenti
            If SupSchermature > 0 Then schermaturaEditetoCompensoUnitario = compenso_Schermature / SupSchermature
        End If

        Dim editetoCentraleRiscCompensoUnitario As Single
        If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse
           InfoInterventiAnteOperam.NrCentraliW > 0 Then
            ' Heating fee per station, shared by heating and hot-water stations as in the non-MiTE
            ' function.
            editetoCentraleRiscCompensoUnitario = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)
        End If

        Dim ProgettoSenzaInterventi As Boolean = Not ClGlobal.prog.InterventiProgetto.HaIntervento
        Dim ProgettoSenzaCosto = False
        Dim ProgettoSenzaCostoGenerico = False
        Dim SomIndefinito = False
        ' The three flags stay separate here because each one selects a different location hint in
        ' the warning.
        Dim Validazioni = ClGlobal.prog.InterventiProgetto.CheckCosti (ProgettoSenzaCosto, ProgettoSenzaCostoGenerico, SomIndefinito)

        Dim ProgettoSenzaGeneratori As Boolean = False

        For Each Uim As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
            Dim Uim_SpesaMassimaliUI As MassimaleUI = MassimaliSpesa.MassimaliUI.Item (Uim.GUID)

            Dim supUI As Single = Uim (ClGlobal.prog)
            ' Per-unit scratch values reused by every element below. Each use overwrites them
            ' before they are read.
            Dim CostoIntervento As Single = 0
            Dim Part_superficie_UI As Single = 0
            Dim supUI_Intervento As Single

            '#Serramenti/Schermarure
            If        (ClGlobal.prog.InterventiProgetto.Serramenti  OrElse
                       ClGlobal.prog.InterventiProgetto.SchermatureMobili) AndAlso
                        (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse
                        InfoInterventiAnteOperam.Porte.Count > 0 OrElse
                        InfoInterventiAnteOperam.PortePrecalcolate.Count > 0) Then

                '#Opache
                If ClGlobal.prog.InterventiProgetto.Serramenti Then
                    For Each porta1 As Archivi.Elementi.Opaca In InfoInterventiAnteOperam.Porte
                        supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento = 0 Then supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento > 0 Then

                            ' Unit share of this door: its area in the unit over the door's total
                            ' area, read from InfoInterventiAnteOperam's default member. Example:
                            ' 1 m² of a 4 m² door gives 0.25, so CostoMiTE 800 plus CostoNonMiTE
                            ' 200 adds 250 and a quarter of the door's IVA. The fee still uses the
                            ' per-m² rate times the unit area.
                            Part_superficie_UI = supUI_Intervento / InfoInterventiAnteOperam (porta1.Id)
                            CostoIntervento = porta1.CostoMiTE + porta1.CostoNonMiTE
                            Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                     CostoIntervento * Part_superficie_UI,
                                                                     porta1.IVA * Part_superficie_UI,
                                                                     0,
                                                                     0,
                                                                     serramentoEditetoCompensoUnitario * supUI_Intervento)
                        End If
                    Next

                    ' Precalculated doors are counted the same way, with their own structure type
                    ' and with Uso_Precal as the total area. The enclosing block's condition also
                    ' admits them when they are the only elements.
                    For Each porta1 As Archivi.Elementi.Precalcolata In InfoInterventiAnteOperam.PortePrecalcolate
                        supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento = 0 Then supUI_Intervento = dammiSuperficie (porta1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                        If supUI_Intervento > 0 Then

                            Part_superficie_UI = supUI_Intervento / InfoInterventiAnteOperam.Uso_Precal (porta1.Id)
                            CostoIntervento = porta1.CostoMiTE + porta1.CostoNonMiTE
                            Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                     CostoIntervento * Part_superficie_UI,
                                                                     porta1.IVA * Part_superficie_UI,
                                                                     0,
                                                                     0,
                                                                     serramentoEditetoCompensoUnitario * supUI_Intervento)
                        End If
                    Next
                End If

                For Each serra1 As Archivi.Elementi.Finestra In InfoInterventiAnteOperam.Serramenti
                    supUI_Intervento = dammiSuperficie (serra1.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, Uim.GUID)
                    If supUI_Intervento > 0 Then
                        ' Share of this window that belongs to the unit, over its total area from
                        ' Uso_Fin. The same share scales both the window entry and the shading
                        ' entry.
                        Part_superficie_UI = supUI_Intervento / InfoInterventiAnteOperam.Uso_Fin (serra1.Id)
                        ' Quotas of the window and of its shading within the MiTE costs. When
                        ' their sum is nonzero they add up to 1, so the non-MiTE cost and IVA are
                        ' split between the two entries without loss when both entries are added.
                        Dim QuotaSerramentoMiTE As Single = If (serra1.CostoMiTE + serra1.CostoSchermaturaMiTE <> 0, serra1.CostoMiTE / (serra1.CostoMiTE + serra1.CostoSchermaturaMiTE), 1)
                        Dim QuotaSchermaturaMiTE As Single = If (serra1.CostoMiTE + serra1.CostoSchermaturaMiTE <> 0, serra1.CostoSchermaturaMiTE / (serra1.CostoMiTE + serra1.CostoSchermaturaMiTE), 0)

                        If serra1.StrutturaOggettoIntervento OrElse
                           serra1.siTrasm Then
                            '#Serramento
                            If ClGlobal.prog.InterventiProgetto.Serramenti Then
                                ' The window's non-MiTE cost and IVA are split between window and
                                ' shading in proportion to their MiTE costs. Example: CostoMiTE
                                ' 600, CostoSchermaturaMiTE 200, CostoNonMiTE 100, share 0.5 gives
                                ' 300 + 100 × 0.5 × 0.75 = 337.5 here and 112.5 for shading. With
                                ' both MiTE costs at zero, the whole non-MiTE cost and IVA go to
                                ' the window.
                                CostoIntervento = serra1.CostoMiTE * Part_superficie_UI + serra1.CostoNonMiTE * Part_superficie_UI * QuotaSerramentoMiTE
                                Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Serramenti,
                                                                         CostoIntervento,
                                                                         serra1.IVA * Part_superficie_UI * QuotaSerramentoMiTE,
                                                                         0,
                                                                         0,
                                                                         serramentoEditetoCompensoUnitario * supUI_Intervento)
                            End If
                        End If
                        If serra1.siTrasmVetro OrElse serra1.siTrasm Then
                            '#Schermature
                            If ClGlobal.prog.InterventiProgetto.SchermatureMobili Then
                                If Not serra1.boolNessunaSchermaturaMobile OrElse
                                    Not serra1.SenzaTapparelle Then
                                    ' Shading gets its own MiTE cost plus its quota of the
                                    ' non-MiTE cost and IVA. With both MiTE costs at zero the
                                    ' quota is 0, and only the shading MiTE cost, which is also 0,
                                    ' is added.
                                    CostoIntervento = serra1.CostoSchermaturaMiTE * Part_superficie_UI + serra1.CostoNonMiTE * Part_superficie_UI * QuotaSchermaturaMiTE
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Schermature,
                                                                             CostoIntervento,
                                                                             serra1.IVA * Part_superficie_UI * QuotaSchermaturaMiTE,
                                                                             0,
                                                                             0,
                                                                             schermaturaEditetoCompensoUnitario * supUI_Intervento)
                                End If
                            End If
                        End If
                    End If
                Next

            End If ' If Intervento Serramenti/Schermature


            '#Impianto
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                   ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then

                    For Each CentraleTermica As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive (ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                        ' Same station filter as the non-MiTE function: only stations serving
                        ' heating and this unit are used.
                        If Not CentraleTermica.Serve_H OrElse
                       Not CentraleTermica.ServeUI (Uim.GUID, InfoInterventiAnteOperam.ZR) Then Continue For
                        For i As Integer = 0 To CentraleTermica.generatori_XML.Count - 1
                            Dim _Sostituisce_Generatore As Boolean = False
                            Select Case CentraleTermica.generatori_XML (i).categoria
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    _Sostituisce_Generatore = True
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    If CType (CentraleTermica.generatori_XML (i), clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                                        _Sostituisce_Generatore = True
                                    End If
                            End Select

                            If CentraleTermica.generatori_XML (i).OggettoIntervento AndAlso
                               _Sostituisce_Generatore Then
                                ' Clears the condition for the missing-generator warning, as in
                                ' the non-MiTE function.
                                ProgettoSenzaGeneratori = True
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso
                                    CentraleTermica.Serve_H AndAlso
                                    Uim.Get_Utilizza_Un_SI_H (InfoInterventiAnteOperam.ZR, CentraleTermica.GUID_SI_H, "STATODIFATTO") Then
                                    Part_superficie_UI = supUI / InfoInterventiAnteOperam.SupSistemaImpiantistico (CentraleTermica.GUID_SI_H)
                                    ' The station's own total cost is used in full for each system
                                    ' it feeds and then scaled by the unit's surface share. A
                                    ' station serving both heating and hot water to this unit adds
                                    ' two entries, each with its own share.
                                    CostoIntervento = CentraleTermica.CostoMiTE + CentraleTermica.CostoNonMiTE
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                             CostoIntervento * Part_superficie_UI,
                                                                             CentraleTermica.IVA * Part_superficie_UI,
                                                                             0,
                                                                             0,
                                                                             editetoCentraleRiscCompensoUnitario * Part_superficie_UI)
                                End If

                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso
                                     CentraleTermica.Serve_W AndAlso
                                     Uim.Get_Utilizza_Un_SI_W (InfoInterventiAnteOperam.ZR, CentraleTermica.GUID_SI_W, "STATODIFATTO") Then

                                    Part_superficie_UI = supUI / InfoInterventiAnteOperam.SupSistemaImpiantistico (CentraleTermica.GUID_SI_W)
                                    CostoIntervento = CentraleTermica.CostoMiTE + CentraleTermica.CostoNonMiTE
                                    Uim_SpesaMassimaliUI.AddCostoIntervento (MassimaleIntervento.TipoInterventoMassimale.Generatore,
                                                                             CostoIntervento * Part_superficie_UI,
                                                                             CentraleTermica.IVA * Part_superficie_UI,
                                                                             0,
                                                                             0,
                                                                             editetoCentraleRiscCompensoUnitario * Part_superficie_UI)
                                End If
                                ' As in the non-MiTE function, a station is charged once per unit.
                                Exit For
                            End If
                        Next

                    Next
                End If
            End If
        Next

        ' Location hint for the missing-cost warning. It stays Nothing only when no flag is set,
        ' and then this message is not built.
        Dim parteMessaggio As String = Nothing

        If ProgettoSenzaInterventi Then

            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi

        Else
            'stringa 2 - ci sono interventi senza costo
            If ProgettoSenzaCosto OrElse ProgettoSenzaCostoGenerico OrElse SomIndefinito Then

                ' The checks run in sequence, so a later flag overrides an earlier one:
                ' SomIndefinito wins over ProgettoSenzaCostoGenerico, which wins over
                ' ProgettoSenzaCosto. Example: with SenzaCosto and SomIndefinito both set, the
                ' hint points to the generators section.
                If ProgettoSenzaCosto Then
                    parteMessaggio = "nel menu Relazione nella sezione «Dettagli e costi degli interventi»"
                End If

                If ProgettoSenzaCostoGenerico Then
                    parteMessaggio = "nel menu Strutture nella sezione «Computo»"
                End If

                If SomIndefinito Then
                    parteMessaggio = "nel menu Generatori nella sezione «Computo»"
                End If

                ' Same list formatting as the non-MiTE warning, with the hint chosen above.
                MassimaliSpesa.Warning = String.Format (Warning_ProgettoSenzaCosto,
                                                        parteMessaggio,
                                                        vbNewLine & " " & ControlliStringhe.ElencoPuntato & " " & String.Join (vbNewLine & " " & ControlliStringhe.ElencoPuntato & " ", Validazioni))

            Else
                'stringa 3 - non ci sono generatori selezionati ma ci sono interventi su generatore
                If Not ProgettoSenzaGeneratori AndAlso
                   ClGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso
                   (ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse
                   ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS) Then
                    MassimaliSpesa.Warning = Warning_ProgettoSenzaGeneratori
                End If
            End If
        End If

        ' Runs only after every unit has been filled, as in the non-MiTE function.
        MassimaliSpesa.Calcola (E_TIPO_BONUS.ECOBONUS, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa
    End Function

    ''' <summary>
    ''' Applies the ECOBONUS spending caps to every unit: 120000 for windows and for shading, and
    ''' 60000 for the generator. Each entry is marked present only when its CostoComplessivo is
    ''' positive. When both windows and shading are present, they are merged into one entry under a
    ''' single 120000 cap.
    ''' </summary>
    Public Sub CalcolaMassimali_ECOBONUS (ByRef MassimaliSpesa As ValutazioneMassimaliSpesa)
        On Error Resume Next

        For Each Kvp As MassimaleUI In MassimaliSpesa.MassimaliUI.Values

            Dim MassimaleInterventoSerramenti As MassimaleIntervento = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti)
            MassimaleInterventoSerramenti.SpesaMassima = 120000
            ' Presente follows from CostoComplessivo, so entries that received no cost during the
            ' evaluation are flagged as not present.
            MassimaleInterventoSerramenti.Presente = (MassimaleInterventoSerramenti.CostoComplessivo > 0)

            Dim MassimaleInterventoSchermature As MassimaleIntervento = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature)
            MassimaleInterventoSchermature.SpesaMassima = 120000
            MassimaleInterventoSchermature.Presente = (MassimaleInterventoSchermature.CostoComplessivo > 0)

            ' The unit's default member, indexed by intervention type, is tested for both types.
            ' Merging happens only when it is True for windows and for shading.
            If Kvp (MassimaleIntervento.TipoInterventoMassimale.Serramenti) AndAlso
               Kvp (MassimaleIntervento.TipoInterventoMassimale.Schermature) Then
                '#Creo il massimale accorpato
                Dim MassimaleInterventoAccorpato As MassimaleIntervento = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti_Schermature)
                ' The combined entry sums the cost, other costs, IVA, MiTE remainder and fee of
                ' the two entries. Example: windows 90000 and shading 50000 give 140000 against
                ' one cap.
                MassimaleInterventoAccorpato.Costo = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).Costo +
                                                      Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).Costo
                MassimaleInterventoAccorpato.AltriCosti = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).AltriCosti +
                                                          Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).AltriCosti
                MassimaleInterventoAccorpato.IVA = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).IVA +
                                                   Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).IVA
                MassimaleInterventoAccorpato.RimanenzaMiTE = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).RimanenzaMiTE +
                                                             Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).RimanenzaMiTE

                MassimaleInterventoAccorpato.Compenso = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso +
                                                        Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).Compenso
                ' The cap is taken from windows rather than summed, so the two share a single
                ' 120000 limit instead of 240000.
                MassimaleInterventoAccorpato.SpesaMassima = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).SpesaMassima
                MassimaleInterventoAccorpato.Presente = True
                ' Clearing both original entries leaves only the combined entry present, so the
                ' same spending is not counted under three entries.
                Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Serramenti).Presente = False
                Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Schermature).Presente = False
            End If

            Dim MassimaleInterventoGeneratore As MassimaleIntervento = Kvp.Interventi (MassimaleIntervento.TipoInterventoMassimale.Generatore)
            ' Generator cap per unit; Presente again follows from a positive CostoComplessivo.
            MassimaleInterventoGeneratore.SpesaMassima = 60000
            MassimaleInterventoGeneratore.Presente = (MassimaleInterventoGeneratore.CostoComplessivo > 0)
        Next
    End Sub

#End Region

End Module 'helperValutazioneMassimali

End Namespace
