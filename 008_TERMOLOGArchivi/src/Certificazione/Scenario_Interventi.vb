' Answers questions about which kinds of substitution a scenario contains, builds per-element
' lookups of shading, closure and film interventions, and copies scenario costs into the economic,
' payback and tax-bonus evaluation inputs. Every query scans the Sostituzioni list on each call;
' nothing is cached. SoloFotovoltaico and SoloTermico combine several of the Ha* checks. The
' Aggiorna* routines push values taken from the scenario into each evaluation's DatiInput and
' swallow any error through On Error Resume Next.
Imports TERMOLOG.Archivi.Solare
Namespace Certificazione
Partial Public Class Scenario

    Function SoloFotovoltaico() As Boolean
        ' Not(Not A AndAlso Not B ...) is true when any listed kind is present. For example, one
        ' photovoltaic entry plus one generator entry gives False, and so does any scenario of
        ' type PROGETTO. Only a scenario holding none of these kinds reaches the photovoltaic
        ' check.
        If Not (Not HaSostituzioneDiStruttura() AndAlso
            Not HaSostituzioneDiGeneratore() AndAlso
            Not HaInstallazioneDiColonnine() AndAlso
            Not HaSostituzioneDiSerramenti() AndAlso
            Not HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE) AndAlso
            Not HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE)) OrElse
            Me.TipoDiIntervento = E_TIPO_REN.PROGETTO Then Return False
        Return HaInstallazioneSoloFotovoltaico()
    End Function

    Function SoloTermico() As Boolean
        ' Uses the same exclusion test as SoloFotovoltaico, then requires a solar thermal entry.
        If Not (Not HaSostituzioneDiStruttura() AndAlso
            Not HaSostituzioneDiGeneratore() AndAlso
            Not HaInstallazioneDiColonnine() AndAlso
            Not HaSostituzioneDiSerramenti() AndAlso
            Not HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE) AndAlso
            Not HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE)) OrElse
            Me.TipoDiIntervento = E_TIPO_REN.PROGETTO Then Return False
        Return HaInstallazioneSoloTermico()
    End Function

    ''' <summary>
    ''' Returns True on the first entry of the given kind, and False for an empty list.
    ''' </summary>
    Function HaSostituzioneDi(Cosa As Sostituzione.E_TIPO_SOSTITUZIONES) As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Cosa Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Counts both plain and ZNR structure substitutions.
    ''' </summary>
    Function HaSostituzioneDiStruttura() As Boolean
        Return HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA) OrElse HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR)
    End Function

    ''' <summary>
    ''' When ancheZNR is False, ZNR structure entries are ignored. Only the five opaque structure
    ''' kinds listed below count, so window and bridge entries never make this True.
    ''' </summary>
    Function HaSostituzioneDiOpache(Optional ancheZNR As Boolean = True) As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse (ancheZNR AndAlso sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR) Then
                Select Case sost.TipoStruttura
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO,
                        Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                        Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                        Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                        Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                        Return True
                End Select
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Only plain E_STRUTTURA entries of window type count; a ZNR window entry does not.
    ''' </summary>
    Function HaSostituzioneDiSerramenti() As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso sost.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches combined solar entries whose subtype is photovoltaic; the other subtype is handled
    ''' by HaInstallazioneSoloTermico.
    ''' </summary>
    Function HaInstallazioneSoloFotovoltaico() As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sost.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareFoto Then Return True
        Next
        Return False
    End Function

    Function HaInstallazioneSoloTermico() As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sost.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareTermo Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Like HaInstallazioneSoloTermico, but it also looks up the linked solar thermal system by
    ''' GUID in the global building, and it counts only systems flagged boolServoH. Entries without
    ''' a GUID are skipped.
    ''' </summary>
    Function HaInstallazioneSoloTermicoPerH() As Boolean
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso sost.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareTermo Then
                If Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then
                    If ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico).boolServoH Then Return True
                End If
            End If
        Next
        Return False
    End Function

    Function HaSostituzioneDiGeneratore() As Boolean
        Return HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE)
    End Function

    Function HaInstallazioneDiColonnine() As Boolean
        Return HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA)
    End Function

    Function HaEliminazioneBarriereArchitettoniche() As Boolean
        Return HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE)
    End Function

    ''' <summary>
    ''' Returns the first scheduling entry whose zone GUID matches, or Nothing.
    ''' </summary>
    Function GetScheduling(GuidZona As String) As Sostituzione
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING AndAlso sost.GUIDZONA = GuidZona Then Return sost
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Result is Nothing when there are no shading entries, and an empty-or-filled dictionary
    ''' otherwise. A whole-building entry (Tutto) is stored under the key "" and the others under
    ''' each element GUID in Estensione. On a duplicate key the first entry in list order wins: two
    ''' shadings both on GUID "A" leave only the first.
    ''' </summary>
    Function GetSchermature() As Dictionary(Of String, SostituzioneSchermatura)
        On Error Resume Next
        Dim res As Dictionary(Of String, SostituzioneSchermatura) = Nothing
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
                If res Is Nothing Then res = New Dictionary(Of String, SostituzioneSchermatura)
                If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    If Not res.ContainsKey("") Then
                        res.Add("", sost.Schermatura)
                    End If
                Else
                    For Each guid As String In sost.Estensione
                        If Not res.ContainsKey(guid) Then
                            res.Add(guid, sost.Schermatura)
                        End If
                    Next
                End If
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Same keying rules as GetSchermature, applied to closure entries and their Chiusura data.
    ''' </summary>
    Function GetChiusure() As Dictionary(Of String, SostituzioneChiusura)
        On Error Resume Next
        Dim res As Dictionary(Of String, SostituzioneChiusura) = Nothing
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE Then
                If res Is Nothing Then res = New Dictionary(Of String, SostituzioneChiusura)
                If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    If Not res.ContainsKey("") Then
                        res.Add("", sost.Chiusura)
                    End If
                Else
                    For Each guid As String In sost.Estensione
                        If Not res.ContainsKey(guid) Then
                            res.Add(guid, sost.Chiusura)
                        End If
                    Next
                End If
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Same keying rules as GetSchermature, applied to film entries and their Pellicola data.
    ''' </summary>
    Function GetPellicole() As Dictionary(Of String, ApplicazionePellicola)
        On Error Resume Next
        Dim res As Dictionary(Of String, ApplicazionePellicola) = Nothing
        For Each sost As Sostituzione In Sostituzioni
            If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
                If res Is Nothing Then res = New Dictionary(Of String, ApplicazionePellicola)
                If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    If Not res.ContainsKey("") Then
                        res.Add("", sost.Pellicola)
                    End If
                Else
                    For Each guid As String In sost.Estensione
                        If Not res.ContainsKey(guid) Then
                            res.Add(guid, sost.Pellicola)
                        End If
                    Next
                End If
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Refreshes the economic evaluation inputs. The initial cost and the energy-carrier deltas are
    ''' written only when the scenario is not precalculated for NPV; the first incentive row is
    ''' refreshed in every case.
    ''' </summary>
    Sub AggiornaValutazioneEconomica()
        On Error Resume Next
        With Me.ValutazioneEconomica.DatiInput
            Dim VE As String
            Dim CS As Double
            Dim CA As Double
            If Not Me.PrecalcolatoPerVAN Then
                ' The first initial-cost row is created with the intervention cost and marked not
                ' removable on first use; later calls only overwrite its amount. A NaN cost
                ' becomes 0.
                If .CostiIniziali.Count = 0 Then
                    Dim nuovoCosto As New clCosto
                    nuovoCosto.Descrizione = My.Resources.Costo_dell_intervento
                    nuovoCosto.Costo = IIf(Single.IsNaN(Me.Costo), 0, Me.Costo)
                    nuovoCosto.Eliminabile = False
                    .CostiIniziali.Add(nuovoCosto)
                Else
                    .CostiIniziali(0).Costo = IIf(Single.IsNaN(Me.Costo), 0, Me.Costo)
                End If

                ' For each energy carrier, CS is the cost from the first set of fields and CA from
                ' the second, both rounded to cents, and the carrier gets CS − CA. For example, CS
                ' 1200.456 → 1200.46 and CA 800 gives 400.46. If CS is 0 and CA is 50, the carrier
                ' still gets −50. Only when neither value is above zero is the carrier removed.
                VE = "Biomassa solida"
                CS = Math.Round(Me.Costo_BiomassaSolida1, 2)
                CA = Math.Round(Me.Costo_BiomassaSolida2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Energia elettrica"
                CS = Math.Round(Me.Costo_EnergiaElettrica1, 2)
                CA = Math.Round(Me.Costo_EnergiaElettrica2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Gas naturale"
                CS = Math.Round(Me.Costo_Gas1, 2)
                CA = Math.Round(Me.Costo_Gas2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Gasolio"
                CS = Math.Round(Me.Costo_Gasolio1, 2)
                CA = Math.Round(Me.Costo_Gasolio2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "GPL"
                CS = Math.Round(Me.Costo_GPL1, 2)
                CA = Math.Round(Me.Costo_GPL2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Olio combustibile"
                CS = Math.Round(Me.Costo_OlioComb1, 2)
                CA = Math.Round(Me.Costo_OlioComb2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Teleriscaldamento"
                CS = Math.Round(Me.Costo_Teleriscaldamento1, 2)
                CA = Math.Round(Me.Costo_Teleriscaldamento2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Teleraffrescamento"
                CS = Math.Round(Me.Costo_Teleraffrescamento1, 2)
                CA = Math.Round(Me.Costo_Teleraffrescamento2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Carbone"
                CS = Math.Round(Me.Costo_Carbone1, 2)
                CA = Math.Round(Me.Costo_Carbone2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Rifiuti solidi urbani"
                CS = Math.Round(Me.Costo_Rifiuti1, 2)
                CA = Math.Round(Me.Costo_Rifiuti2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
                VE = "Biomassa liquida o gassosa"
                CS = Math.Round(Me.Costo_BiomassaLiquida1, 2)
                CA = Math.Round(Me.Costo_BiomassaLiquida2, 2)
                If CS > 0 OrElse CA > 0 Then
                    .AggiungiVettoreEnergetico(VE, Math.Round(CS, 2) - Math.Round(CA, 2))
                Else
                    .RimuoviVettoreEnergetico(VE)
                End If
            End If
            ' The incentive row is created once, at year 1 with a useful life of 10; afterwards
            ' only its amount is recomputed through CalcolaIncentivi.
            If .IncentiviPrestiti.Count = 0 Then
                Dim nuovoCosto As New clCosto
                nuovoCosto.Descrizione = My.Resources.Incentivo_sui_costi_iniziali_d
                nuovoCosto.Costo = .CalcolaIncentivi
                nuovoCosto.Anno = 1
                nuovoCosto.VitaUtile = 10
                nuovoCosto.Eliminabile = False
                .IncentiviPrestiti.Add(nuovoCosto)
            Else
                .IncentiviPrestiti(0).Costo = .CalcolaIncentivi
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the two fuel costs and the intervention cost into the simple payback inputs with no
    ''' conversion.
    ''' </summary>
    Sub AggiornaTempoRitornoSemplice()
        On Error Resume Next
        With Me.TempoRitornoSemplice.DatiInput
            .CostoCombustibileSDF = Me.Costo1
            .CostoCombustibileINTERVENTO = Me.Costo2
            .CostoINTERVENTO = Me.Costo
        End With
    End Sub
    ''' <summary>
    ''' Area is reset to 0 before summing, so repeated calls do not add up.
    ''' </summary>
    Sub AggiornaValutazioneEcobonus()
        On Error Resume Next
        With Me.ValutazioneEcobonus.DatiInput
            .Costo = Me.Costo
            .InterventoSuStrutture = Me.HaSostituzioneDiStruttura()
            .InterventoSuperficie = 0
            ' A scenario with only ZNR structure entries sets InterventoSuStrutture to True but
            ' leaves the area at 0, because the loop sums plain E_STRUTTURA entries only.
            If .InterventoSuStrutture Then
                For Each sost As Sostituzione In Me.Sostituzioni
                    ' Thermal bridges are excluded from the area. For example, a 30 m² wall, a 50
                    ' m² roof and a bridge give 80.
                    If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        .InterventoSuperficie += sost.Area

                    End If
                Next
            End If

        End With
    End Sub
    ''' <summary>
    ''' The solar bonus evaluation is delegated to a new helper on each call, with this scenario and
    ''' the given photovoltaic system passed in.
    ''' </summary>
    Sub AggiornaValutazioneDetrazioniSolare(solarePhv As clSolarePhv)
        On Error Resume Next
        Dim h As New helperValutazioneBonusSolare
        h.ValutaBonus(Me, solarePhv)
    End Sub
End Class
End Namespace
