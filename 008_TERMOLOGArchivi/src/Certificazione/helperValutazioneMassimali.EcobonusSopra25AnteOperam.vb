' Builds the spending-cap assessment for the ECOBONUS_PARTICOMUNI_SOPRA_25 bonus type from the
' project held in the shared ClGlobal.prog and ClGlobal.edificio state. Two builders fill a
' ValutazioneMassimaliSpesa and split costs among its Strutture, Serramenti and Schermature
' entries. One works from the project-level cost totals in InterventiProgetto. The other works
' element by element from the lists in clInterventiAnteOperam. The public entry point runs the
' element-by-element builder and then passes the result to Calcola for this bonus type.
' CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25 rolls the three entries into Totale, sets the cap
' and marks which entries are present.
#Region "Imports"

Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Archivi.Compensi.ClassInfoPerc
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione.MassimaleIntervento
Imports TERMOLOG.Strumenti.ControlliStringhe

#End Region

Namespace Certificazione

    Partial Public Module helperValutazioneMassimali



#Region "Ecobonus_ParticomuniSopra25"

        ''' <summary>
        ''' Uses only the project-level totals in InterventiProgetto, so InfoInterventiAnteOperam is
        ''' not read here. Under On Error Resume Next, a failing statement is skipped and the partly
        ''' filled object is still returned.
        ''' </summary>
        Private Function CalcolaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario As Scenario, InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
            On Error Resume Next

            Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            Dim Serramenti_CompensoInfissi As Single
            Dim Serramenti_CompensoSchermature As Single
            ' Splits the single windows compensation between window and shading work in proportion
            ' to their costs. For example, a compensation of 1000 with window cost 30000 and
            ' shading cost 10000 gives 750 for windows and 250 for shading. When both costs are
            ' zero, the guard skips the division and both shares stay 0.
            If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then
                Serramenti_CompensoInfissi = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
                Serramenti_CompensoSchermature = infoCompensi.OpereEdilizie.Serramenti.Compenso - Serramenti_CompensoInfissi
            End If

            Dim ProgettoSenzaInterventi As Boolean = Not (ClGlobal.prog.InterventiProgetto.HaIntervento)
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereEnergiaTermica As Boolean = False
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni As Boolean = False
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereFV As Boolean = False
            ' CheckCosti returns the names of items without a cost and sets the three ByRef flags.
            ' Of these flags, only the SpegnereBuoni one is read below.
            Dim VociSenzaCosto As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereEnergiaTermica,
                                                                                                Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni,
                                                                                                Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereFV)

            With MassimaliSpesa.MassimaliEdificio
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 Then

                    ' The whole CoibentazioneTrainante compensation goes to Strutture, but only
                    ' when the insulation flag is on.
                    .Interventi(TipoInterventoMassimale.Strutture).Compenso = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso


                    If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then
                        ' Horizontal and vertical totals both accumulate into the same Strutture
                        ' entry, with zero passed for every other amount.
                        .AddCostoIntervento(TipoInterventoMassimale.Strutture, ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo, 0, 0, 0, 0)
                    End If
                    If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then
                        .AddCostoIntervento(TipoInterventoMassimale.Strutture, ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo, 0, 0, 0, 0)
                    End If
                End If

                If ClGlobal.prog.InterventiProgetto.Serramenti Then
                    ' The window share of the compensation is passed as the last argument. Shading
                    ' is added only inside the windows branch, so a project with shading alone
                    ' adds nothing to Schermature, even though its cost took part in the split
                    ' above.
                    .AddCostoIntervento(TipoInterventoMassimale.Serramenti, ClGlobal.prog.InterventiProgetto.Serramenti_Costo, 0, 0, 0, Serramenti_CompensoInfissi)
                    If ClGlobal.prog.InterventiProgetto.SchermatureMobili Then
                        .AddCostoIntervento(TipoInterventoMassimale.Schermature, ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo, 0, 0, 0, Serramenti_CompensoSchermature)
                    End If
                End If
            End With

            ' The no-interventions warning takes precedence. The missing-cost warning is set only
            ' when the project has interventions.
            If ProgettoSenzaInterventi Then
                MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
            Else
                If Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni Then
                    ' Each item without a cost is prefixed by a new line, a space, ElencoPuntato
                    ' and a space. For example, items A and B give two bulleted lines. The result
                    ' fills the second placeholder, and the menu path fills the first.
                    MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", String.Concat(vbNewLine & " " & ElencoPuntato & " ", String.Join(vbNewLine & " " & ElencoPuntato & " ", VociSenzaCosto)))

                End If
            End If
            Return MassimaliSpesa
        End Function
        ''' <summary>
        ''' Public entry point. The element-by-element builder fills every cost first, and only then
        ''' does Calcola run on the object with this bonus type. Errors in either step are skipped
        ''' under On Error Resume Next.
        ''' </summary>
        Public Function ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario As Scenario, InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
            On Error Resume Next
            Dim MassimaliSpesa As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)
            MassimaliSpesa.Calcola(E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, scenario.ValutazioneDetrazioni, infoCompensi)
            Return MassimaliSpesa
        End Function
        ''' <summary>
        ''' Builds the same entries as the project-level builder, but from each surveyed element's
        ''' MiTE cost, non-MiTE cost and IVA. This lets walls and windows be filtered or split one
        ''' by one.
        ''' </summary>
        Private Function CalcolaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario As Scenario, InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
            On Error Resume Next
            Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            Dim Serramenti_CompensoInfissi As Single
            Dim Serramenti_CompensoSchermature As Single
            If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then
                Serramenti_CompensoInfissi = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
                Serramenti_CompensoSchermature = infoCompensi.OpereEdilizie.Serramenti.Compenso - Serramenti_CompensoInfissi
            End If

            Dim ProgettoSenzaInterventi As Boolean = Not (ClGlobal.prog.InterventiProgetto.HaIntervento)
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereEnergiaTermica As Boolean = False
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni As Boolean = False
            Dim Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereFV As Boolean = False
            Dim VociSenzaCosto As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereEnergiaTermica,
                                                                                                Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni,
                                                                                                Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereFV)

            With MassimaliSpesa.MassimaliEdificio
                ' Holds one element's cost at a time and is overwritten for each element, not
                ' summed. Every element reaches the entry through its own AddCostoIntervento call.
                Dim SpesaTotaleStrutture As Single = 0
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 Then

                    .Interventi(TipoInterventoMassimale.Strutture).Compenso = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso


                    ' All five horizontal lists (roofs and ceilings, floors and ground, with their
                    ' precalculated variants) are added without any filtering.
                    If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then
                        For Each copertura In InfoInterventiAnteOperam.CopertureSoffitti
                            SpesaTotaleStrutture = copertura.CostoMiTE + copertura.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, copertura.IVA, 0, 0, 0)
                        Next

                        For Each copertura In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                            SpesaTotaleStrutture = copertura.CostoMiTE + copertura.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, copertura.IVA, 0, 0, 0)
                        Next

                        For Each pavimento In InfoInterventiAnteOperam.Pavimenti
                            SpesaTotaleStrutture = pavimento.CostoMiTE + pavimento.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, pavimento.IVA, 0, 0, 0)
                        Next

                        For Each pavimento In InfoInterventiAnteOperam.PavimentiPrecalcolate
                            SpesaTotaleStrutture = pavimento.CostoMiTE + pavimento.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, pavimento.IVA, 0, 0, 0)
                        Next

                        For Each pavimento In InfoInterventiAnteOperam.Terra
                            SpesaTotaleStrutture = pavimento.CostoMiTE + pavimento.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, pavimento.IVA, 0, 0, 0)
                        Next
                    End If
                    If ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then
                        For Each parete In InfoInterventiAnteOperam.Pareti
                            ' With more than one unit, walls whose Insufflaggio is 2 are left out.
                            ' With a single unit they still count.
                            If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 Then
                                If parete.Insufflaggio = 2 Then
                                    Continue For
                                End If
                            End If
                            ' Walls that disperse toward a heated adjacent building or an internal
                            ' room of the zone are skipped whatever the unit count.
                            Select Case ClGlobal.VERSO_DaStringaAEnum(parete.DisperdeVerso)
                                Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                    Continue For
                            End Select
                            SpesaTotaleStrutture = parete.CostoMiTE + parete.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, parete.IVA, 0, 0, 0)
                        Next
                        ' Repeats the filters of the loop above for the precalculated walls. A
                        ' change to one loop must be made in both.
                        For Each parete In InfoInterventiAnteOperam.ParetiPrecalcolate
                            If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 Then
                                If parete.Insufflaggio = 2 Then
                                    Continue For
                                End If
                            End If
                            Select Case ClGlobal.VERSO_DaStringaAEnum(parete.DisperdeVerso)
                                Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                    Continue For
                            End Select
                            SpesaTotaleStrutture = parete.CostoMiTE + parete.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Strutture, SpesaTotaleStrutture, parete.IVA, 0, 0, 0)
                        Next
                    End If
                End If

                ' The windows block runs only when the windows flag is set and at least one window
                ' or door list is non-empty. As a result, the Schermature compensation below is
                ' also set only in that case.
                If ClGlobal.prog.InterventiProgetto.Serramenti AndAlso
                   (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse InfoInterventiAnteOperam.Porte.Count > 0 OrElse InfoInterventiAnteOperam.PortePrecalcolate.Count > 0) Then

                    If ClGlobal.prog.InterventiProgetto.Serramenti Then
                        ' Here the compensation is assigned to the entry directly, and
                        ' AddCostoIntervento receives IVA in its third argument.
                        .Interventi(TipoInterventoMassimale.Serramenti).Compenso = Serramenti_CompensoInfissi
                        ' Doors count in full under Serramenti, with no shading split.
                        For Each porta In InfoInterventiAnteOperam.Porte
                            SpesaTotaleStrutture = porta.CostoMiTE + porta.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Serramenti, SpesaTotaleStrutture, porta.IVA, 0, 0, 0)
                        Next
                        For Each porta In InfoInterventiAnteOperam.PortePrecalcolate
                            SpesaTotaleStrutture = porta.CostoMiTE + porta.CostoNonMiTE
                            .AddCostoIntervento(TipoInterventoMassimale.Serramenti, SpesaTotaleStrutture, porta.IVA, 0, 0, 0)
                        Next
                    End If
                    If ClGlobal.prog.InterventiProgetto.SchermatureMobili Then
                        .Interventi(TipoInterventoMassimale.Schermature).Compenso = Serramenti_CompensoSchermature
                    End If
                    For Each serramentoInfo In InfoInterventiAnteOperam.Serramenti
                        ' Splits a window's shared non-MiTE cost and IVA by its MiTE costs. For
                        ' example, window 800 and shading 200 give quotas of 0.8 and 0.2, so a
                        ' non-MiTE cost of 100 becomes 80 and 20. When both MiTE costs are zero,
                        ' the window takes everything (1 and 0).
                        Dim QuotaSerramentoMiTE As Single = If(serramentoInfo.CostoMiTE + serramentoInfo.CostoSchermaturaMiTE <> 0, serramentoInfo.CostoMiTE / (serramentoInfo.CostoMiTE + serramentoInfo.CostoSchermaturaMiTE), 1)
                        Dim QuotaSchermaturaMiTE As Single = If(serramentoInfo.CostoMiTE + serramentoInfo.CostoSchermaturaMiTE <> 0, serramentoInfo.CostoSchermaturaMiTE / (serramentoInfo.CostoMiTE + serramentoInfo.CostoSchermaturaMiTE), 0)
                        ' The window part counts only if the element is marked
                        ' StrutturaOggettoIntervento or siTrasm.
                        If serramentoInfo.StrutturaOggettoIntervento OrElse serramentoInfo.siTrasm Then

                            If ClGlobal.prog.InterventiProgetto.Serramenti Then
                                SpesaTotaleStrutture = serramentoInfo.CostoMiTE + serramentoInfo.CostoNonMiTE * QuotaSerramentoMiTE
                                .AddCostoIntervento(TipoInterventoMassimale.Serramenti, SpesaTotaleStrutture, serramentoInfo.IVA * QuotaSerramentoMiTE, 0, 0, 0)
                            End If
                        End If
                        If serramentoInfo.siTrasmVetro OrElse serramentoInfo.siTrasm Then
                            ' The shading part is skipped only when the element has both no
                            ' movable shading and no roller shutters.
                            If ClGlobal.prog.InterventiProgetto.SchermatureMobili AndAlso
                               (Not serramentoInfo.boolNessunaSchermaturaMobile OrElse Not serramentoInfo.SenzaTapparelle) Then
                                SpesaTotaleStrutture = serramentoInfo.CostoSchermaturaMiTE + serramentoInfo.CostoNonMiTE * QuotaSchermaturaMiTE
                                .AddCostoIntervento(TipoInterventoMassimale.Schermature, SpesaTotaleStrutture, serramentoInfo.IVA * QuotaSchermaturaMiTE, 0, 0, 0)
                            End If
                        End If
                    Next
                End If '.auh
            End With


            If ProgettoSenzaInterventi Then
                MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
            Else
                If Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni Then
                    Dim PercorsoVariabile As String
                    ' Points the user to the Strutture Computo section, not to the Relazione
                    ' section used by the project-level builder.
                    If Anomalia_VociSenzaCosto_NELLACATEGORIASELEZIONATA_Else_SpegnereBuoni Then PercorsoVariabile = "nel menu Strutture nella sezione «Computo»"
                    MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto, PercorsoVariabile, String.Concat(vbNewLine & " " & ElencoPuntato & " ", String.Join(vbNewLine & " " & ElencoPuntato & " ", VociSenzaCosto)))

                End If
            End If
            Return MassimaliSpesa

        End Function

        ''' <summary>
        ''' Sums Strutture, Serramenti and Schermature into Totale for cost, other costs, IVA, MiTE
        ''' remainder and compensation. Any other TipoInterventoMassimale entry is left out of the
        ''' total.
        ''' </summary>
        Public Sub CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa)
            On Error Resume Next

            With MassimaliSpesa.MassimaliEdificio
                .Interventi(TipoInterventoMassimale.Totale).Costo =
                    .Interventi(TipoInterventoMassimale.Strutture).Costo +
                    .Interventi(TipoInterventoMassimale.Serramenti).Costo +
                    .Interventi(TipoInterventoMassimale.Schermature).Costo


                .Interventi(TipoInterventoMassimale.Totale).AltriCosti =
                    .Interventi(TipoInterventoMassimale.Strutture).AltriCosti +
                    .Interventi(TipoInterventoMassimale.Serramenti).AltriCosti +
                    .Interventi(TipoInterventoMassimale.Schermature).AltriCosti

                .Interventi(TipoInterventoMassimale.Totale).IVA =
                    .Interventi(TipoInterventoMassimale.Strutture).IVA +
                    .Interventi(TipoInterventoMassimale.Serramenti).IVA +
                    .Interventi(TipoInterventoMassimale.Schermature).IVA


                .Interventi(TipoInterventoMassimale.Totale).RimanenzaMiTE =
                    .Interventi(TipoInterventoMassimale.Strutture).RimanenzaMiTE +
                    .Interventi(TipoInterventoMassimale.Serramenti).RimanenzaMiTE +
                    .Interventi(TipoInterventoMassimale.Schermature).RimanenzaMiTE

                .Interventi(TipoInterventoMassimale.Totale).Compenso =
                    .Interventi(TipoInterventoMassimale.Strutture).Compenso +
                    .Interventi(TipoInterventoMassimale.Serramenti).Compenso +
                    .Interventi(TipoInterventoMassimale.Schermature).Compenso

                ' The cap scales with NrUI_Pertinenze. For example, 3 gives 40000 × 3 = 120000.
                .Interventi(TipoInterventoMassimale.Totale).SpesaMassima = 40000.0 * .NrUI_Pertinenze
                ' Totale is always marked present. Each of the three entries below is marked
                ' present only when its CostoComplessivo is above zero.
                .Interventi(TipoInterventoMassimale.Totale).Presente = True
            End With

            With MassimaliSpesa.MassimaliEdificio.Interventi(TipoInterventoMassimale.Strutture)
                .Presente = .CostoComplessivo > 0
            End With
            With MassimaliSpesa.MassimaliEdificio.Interventi(TipoInterventoMassimale.Serramenti)
                .Presente = .CostoComplessivo > 0
            End With
            With MassimaliSpesa.MassimaliEdificio.Interventi(TipoInterventoMassimale.Schermature)
                .Presente = .CostoComplessivo > 0
            End With
        End Sub

#End Region


    End Module

End Namespace
