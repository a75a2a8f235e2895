' Turns the project's ante-operam intervention flags and costs into the input of this Scenario's
' deduction valuation, then runs the spending-cap and deduction calculations and keeps the
' SUPERBONUS maximum spend and the two-class-jump flag. AggiornaValutazioneDetrazioniDaAnteOperam
' drives the sequence. It reloads InfoInterventiAnteOperam, refreshes the MiTE caps, clears and
' refills ValutazioneDetrazioni.DatiInput, then calls the spending-cap step before
' CalcolaDaAnteOperam, because the deduction step takes those caps as its argument.
' calcolaRisparmioEP is separate. It loads stored certificates for the existing state and for this
' scenario, for the whole building and for each unit, and stores the difference of their Qp_nren
' values.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Certificazione.ValutazioneDetrazioni
Imports System.Resources

Namespace Certificazione
    Partial Public Class Scenario
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Fills DatiInput from prog.InterventiProgetto, one block per intervention type, then
        ''' computes caps and deductions and copies two results into the scenario fields
        ''' spesaMassima and salto2Classi.
        ''' </summary>
        Public Sub AggiornaValutazioneDetrazioniDaAnteOperam(infoCompensi As Compensi.ClassInfoPerc)
            'On Error Resume Next
            InfoInterventiAnteOperam = New clInterventiAnteOperam
            ' A fresh instance is loaded on every call, so the cap helpers called later see only
            ' the interventions of the current project and building.
            InfoInterventiAnteOperam.CaricaInterventi(prog, ClGlobal.edificio)
            ' Runs before DatiInput is cleared and refilled below, so it receives
            ' ValutazioneDetrazioni in the state left by the previous update.
            AggiornaValutazioneMiTEDaAnteOperam()

            With ValutazioneDetrazioni.DatiInput
                ' Every block below only adds to existing totals through += or Add. Each call
                ' therefore relies on this reset to start from the current project's values
                ' instead of stacking on those of a previous run.
                .Clear()
                'involucro
                If prog.InterventiProgetto.IsolamentoOpachePiu25 Then
                    If prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then
                        .InterventoSuStrutture = True
                        ' Over-25 work goes into the Comune buckets, under-25 work into the
                        ' per-structure buckets and ZNR work into the ZNR buckets. Each bucket is
                        ' indexed by structure type, so roofs and walls stay apart.
                        With .CostiPerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA)
                            .CostoMiTE += prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo
                            .IVA += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_IVA
                            .AltriCosti += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_NonMite
                            .Rimanenza += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_Rimanenza
                        End With
                        .SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) += 1 'con questo esplicitiamo che è disponibile un valore
                    End If
                    If prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then
                        .InterventoSuStrutture = True
                        With .CostiPerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE)
                            .CostoMiTE += prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo
                            .IVA += prog.InterventiProgetto.IsolamentoOpacheVerticali_IVA
                            .AltriCosti += prog.InterventiProgetto.IsolamentoOpacheVerticali_NonMite
                            .Rimanenza += prog.InterventiProgetto.IsolamentoOpacheVerticali_Rimanenza
                        End With
                        ' As for the roof bucket, the unit increment marks that a value exists
                        ' rather than adding an area. Only vertical work also feeds the façade
                        ' totals.
                        .SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) += 1
                        .CostiFacciata += prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo
                        .SuperficieFacciata += 1
                    End If
                End If
                If prog.InterventiProgetto.IsolamentoOpacheMeno25 Then
                    If prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali Then
                        .InterventoSuStrutture = True
                        ' Same accumulation as the over-25 roof block, but into CostiPerStruttura,
                        ' so both can hold values at once when both flags are set.
                        With .CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA)
                            .CostoMiTE += prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo
                            .IVA += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_IVA
                            .AltriCosti += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_NonMite
                            .Rimanenza += prog.InterventiProgetto.IsolamentoOpacheOrizzontali_Rimanenza
                        End With
                        .SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) += 1
                    End If
                    If prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali Then
                        .InterventoSuStrutture = True
                        With .CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE)
                            .CostoMiTE += prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo
                            .IVA += prog.InterventiProgetto.IsolamentoOpacheVerticali_IVA
                            .AltriCosti += prog.InterventiProgetto.IsolamentoOpacheVerticali_NonMite
                            .Rimanenza += prog.InterventiProgetto.IsolamentoOpacheVerticali_Rimanenza
                        End With
                        .SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) += 1
                        .CostiFacciata += prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo
                        .SuperficieFacciata += 1
                    End If
                End If
                If prog.InterventiProgetto.IsolamentoCopertureZNR Then
                    .InterventoSuStrutture = True
                    ' Unlike the two blocks above, there is no outer flag here: each ZNR case is
                    ' tested on its own.
                    With .CostiPerStrutturaZNR(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA)
                        .CostoMiTE += prog.InterventiProgetto.IsolamentoCopertureZNR_Costo
                        .IVA += prog.InterventiProgetto.IsolamentoCopertureZNR_IVA
                        .AltriCosti += prog.InterventiProgetto.IsolamentoCopertureZNR_NonMite
                        .Rimanenza += prog.InterventiProgetto.IsolamentoCopertureZNR_Rimanenza
                    End With
                    .SuperficiePerStrutturaZNR(Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) += 1
                End If
                If prog.InterventiProgetto.IsolamentoOpacheZNR Then
                    .InterventoSuStrutture = True
                    With .CostiPerStrutturaZNR(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE)
                        .CostoMiTE += prog.InterventiProgetto.IsolamentoOpacheZNR_Costo
                        .IVA += prog.InterventiProgetto.IsolamentoOpacheZNR_IVA
                        .AltriCosti += prog.InterventiProgetto.IsolamentoOpacheZNR_NonMite
                        .Rimanenza += prog.InterventiProgetto.IsolamentoOpacheZNR_Rimanenza
                    End With
                    .SuperficiePerStrutturaZNR(Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) += 1
                    .CostiFacciata += prog.InterventiProgetto.IsolamentoOpacheZNR_Costo
                    ' The façade totals add up the three vertical cases. For example, over-25,
                    ' under-25 and ZNR wall costs of 10000, 5000 and 2000 give CostiFacciata 17000
                    ' and SuperficieFacciata 3.
                    .SuperficieFacciata += 1
                End If

                If prog.InterventiProgetto.Serramenti Then
                    .InterventoSuSerramenti = True
                    ' Windows and movable shading share the E_FINESTRA bucket, but only window
                    ' replacement bumps its surface marker. Costs of 8000 plus 2000 give CostoMiTE
                    ' 10000 with a surface of 1.
                    With .CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA)
                        .CostoMiTE += prog.InterventiProgetto.Serramenti_Costo
                        .IVA += prog.InterventiProgetto.Serramenti_IVA
                        .AltriCosti += prog.InterventiProgetto.Serramenti_NonMite
                        .Rimanenza += prog.InterventiProgetto.Serramenti_Rimanenza
                    End With
                    .SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) += 1
                End If
                If prog.InterventiProgetto.SchermatureMobili Then
                    ' Shading alone also raises InterventoSuSerramenti, so the window flag is true
                    ' even when no windows are replaced.
                    .InterventoSuSerramenti = True
                    .InterventoSuSchermature = True
                    With .CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA)
                        .CostoMiTE += prog.InterventiProgetto.SchermatureMobili_Costo
                        .IVA += prog.InterventiProgetto.SchermatureMobili_IVA
                        .AltriCosti += prog.InterventiProgetto.SchermatureMobili_NonMite
                        .Rimanenza += prog.InterventiProgetto.SchermatureMobili_Rimanenza
                    End With
                End If

                If prog.InterventiProgetto.SostituzioneImpianto Then
                    ' This flag is read from DatiInput itself, not from prog.InterventiProgetto.
                    If .TrasformazioneImpiantoCentralizzato Then
                        ' The clCostoValutazione constructor takes cost, non-MiTE, IVA and
                        ' remainder in that order. This differs from the property order used in
                        ' the With blocks above, so keep the arguments aligned when adding a case.
                        .CostiPerGeneratore.Add(New clCostoValutazione(prog.InterventiProgetto.TrasformazioneCentralizzato_Costo,
                                                                           prog.InterventiProgetto.TrasformazioneCentralizzato_NonMite,
                                                                           prog.InterventiProgetto.TrasformazioneCentralizzato_IVA,
                                                                           prog.InterventiProgetto.TrasformazioneCentralizzato_Rimanenza))
                    End If

                    ' These flags are assigned directly, so they mirror the project value. When
                    ' SostituzioneImpianto is false the whole block is skipped and they keep
                    ' whatever Clear left.
                    .InterventoSuGeneratoreH = prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento
                    If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento Then
                        .CostiPerGeneratore.Add(New clCostoValutazione(prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_NonMite,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_IVA,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Rimanenza))
                    End If

                    .InterventoSuGeneratoreW = prog.InterventiProgetto.SostituzioneImpiantoACS
                    If prog.InterventiProgetto.SostituzioneImpiantoACS Then
                        .CostiPerGeneratore.Add(New clCostoValutazione(prog.InterventiProgetto.SostituzioneImpiantoACS_Costo,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoACS_NonMite,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoACS_IVA,
                                                                           prog.InterventiProgetto.SostituzioneImpiantoACS_Rimanenza))
                    End If

                    .InterventoTermoregolazione = prog.InterventiProgetto.InstallazioneTermoregolazione
                End If

                If prog.InterventiProgetto.InstallazioneFotovoltaico Then
                    .InterventoSuSolareFotovoltaico = True
                    .CostiPerFotovoltaico.Add(New clCostoValutazione(prog.InterventiProgetto.InstallazioneFotovoltaico_Costo,
                                                                     prog.InterventiProgetto.InstallazioneFotovoltaico_NonMite,
                                                                     prog.InterventiProgetto.InstallazioneFotovoltaico_IVA,
                                                                     prog.InterventiProgetto.InstallazioneFotovoltaico_Rimanenza))
                    ' The power is overwritten, not accumulated; only one photovoltaic entry is
                    ' added per call.
                    .PotenzaFotovoltaico = prog.InterventiProgetto.PotenzaFotovoltaico
                End If

                If prog.InterventiProgetto.BatterieAccumulo Then
                    ' Storage batteries raise the same photovoltaic flag even when no panels are
                    ' installed, but their cost goes to a separate list.
                    .InterventoSuSolareFotovoltaico = True
                    .CostiPerBatterieFotovoltaico.Add(New clCostoValutazione(prog.InterventiProgetto.BatterieAccumulo_Costo,
                                                                     prog.InterventiProgetto.BatterieAccumulo_NonMite,
                                                                     prog.InterventiProgetto.BatterieAccumulo_IVA,
                                                                     prog.InterventiProgetto.BatterieAccumulo_Rimanenza))
                    .PotenzaBatterieFotovoltaico = prog.InterventiProgetto.CapacitàBatterie
                End If

                If prog.InterventiProgetto.InstallazioneSolareTermico Then
                    .InterventoSuSolareTermico = True
                    .CostiPerSolareTermico.Add(New clCostoValutazione(prog.InterventiProgetto.InstallazioneSolareTermico_Costo,
                                                                      prog.InterventiProgetto.InstallazioneSolareTermico_NonMite,
                                                                      prog.InterventiProgetto.InstallazioneSolareTermico_IVA,
                                                                      prog.InterventiProgetto.InstallazioneSolareTermico_Rimanenza))
                    ' Only systems active in the "STATODIFATTO" state are checked. The loop stops
                    ' at the first one that serves heating, and if none does, SolareTermicoPerH
                    ' stays as Clear left it.
                    For Each _s In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                        If _s.boolServoH Then
                            .SolareTermicoPerH = True
                            Exit For
                        End If
                    Next
                End If

                ' Charging points and BACS add only costs. No Intervento flag is set for them, and
                ' charging points also record their count.
                If prog.InterventiProgetto.Colonnine Then
                    .CostiPerColonnina.Add(New clCostoValutazione(prog.InterventiProgetto.Colonnine_Costo,
                                                                  prog.InterventiProgetto.Colonnine_NonMite,
                                                                  prog.InterventiProgetto.Colonnine_IVA,
                                                                  prog.InterventiProgetto.Colonnine_Rimanenza))
                    .NumeroColonnine = prog.InterventiProgetto.NumeroColonnine
                End If

                If prog.InterventiProgetto.BACS Then
                    .CostiPerBACS.Add(New clCostoValutazione(prog.InterventiProgetto.BACS_Costo,
                                                                  prog.InterventiProgetto.BACS_NonMite,
                                                                  prog.InterventiProgetto.BACS_IVA,
                                                                  prog.InterventiProgetto.BACS_Rimanenza))
                End If

                If prog.InterventiProgetto.BarriereArchitettoniche Then
                    .InterventoBarriere = True
                    .CostiPerEliminazioneBarriere.Add(New clCostoValutazione(prog.InterventiProgetto.BarriereArchitettoniche_Costo,
                                                                  prog.InterventiProgetto.BarriereArchitettoniche_NonMite,
                                                                  prog.InterventiProgetto.BarriereArchitettoniche_IVA,
                                                                  prog.InterventiProgetto.BarriereArchitettoniche_Rimanenza))
                End If
            End With

            ' The cap step needs this Scenario and the freshly loaded InfoInterventiAnteOperam.
            ' CalcolaDaAnteOperam then consumes the resulting ValutazioneMassimaliSpesa, so the
            ' two calls cannot swap.
            AggiornaValutazioneMassimaliDaAnteOperam(infoCompensi)
            ValutazioneDetrazioni.CalcolaDaAnteOperam(ValutazioneMassimaliSpesa)
            ' Only the SUPERBONUS entry of the output is kept as the scenario's maximum spend.
            spesaMassima = ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).SpesaMassima
            salto2Classi = ValutazioneDetrazioni.DatiInput.SaltoDueClassi

        End Sub

        ''' <summary>
        ''' Stores the MiTE caps computed from the loaded interventions together with the current
        ''' deduction valuation.
        ''' </summary>
        Private Sub AggiornaValutazioneMiTEDaAnteOperam()
            'On Error Resume Next
            ValutazioneMassimaliMiTE = helperValutazioneMassimali.ValutaMassimaliAnteOperamMiTE(InfoInterventiAnteOperam, ValutazioneDetrazioni)
        End Sub

        ''' <summary>
        ''' The instance is created once and reused on later calls; ValutaMassimaliAnteOperam
        ''' recomputes it in place.
        ''' </summary>
        Private Sub AggiornaValutazioneMassimaliDaAnteOperam(infoCompensi As Compensi.ClassInfoPerc)
            'On Error Resume Next
            If ValutazioneMassimaliSpesa Is Nothing Then
                ValutazioneMassimaliSpesa = New ValutazioniMassimaliSpesa
            End If
            ValutazioneMassimaliSpesa.ValutaMassimaliAnteOperam(Me, InfoInterventiAnteOperam, infoCompensi)
        End Sub

        ''' <summary>
        ''' The saving is the ante certificate's Qp_nren minus the scenario certificate's, for the
        ''' building and for each unit. It is positive when the scenario value is lower, e.g. 120 −
        ''' 80 = 40.
        ''' </summary>
        Public Sub calcolaRisparmioEP()
            'calcolo il risparmio rispetto all'ante operam
            Try
                ' Whole-building certificate for the existing state, with an empty scenario
                ' argument. CaricaDaXML reports whether loading succeeded, and per-unit data is
                ' gathered only when it did.
                Dim c As New clCertificazione_OUTPUT(My.Resources.Intero_edificio, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
                Dim EsitoCertAnteUI As Boolean = c.CaricaDaXML()
                Dim c_UI As New Dictionary(Of String, clCertificazione_OUTPUT)
                If EsitoCertAnteUI Then
                    For Each _unità In ClGlobal.edificio.UnitàImmobiliari
                        ' Units without the SuperBonus flag are left out of both dictionaries,
                        ' which later makes their saving fall to 0.
                        If _unità.Dati_Aggiuntivi.InterventoSuperBonus = False Then
                            Continue For
                        End If
                        ' A unit's ante certificate is built, loaded and certified only when it
                        ' has no Legge90 certification yet. It is then stored on the unit, so
                        ' later calls reuse it.
                        If _unità.out_Certificazione_2013.Certificazione_Legge90 Is Nothing Then
                            _unità.out_Certificazione_2013 = New clCertificazione_OUTPUT(_unità.Nome, ClGlobal.folderTemp, _unità.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
                            _unità.out_Certificazione_2013.CaricaDaXML()
                            _unità.out_Certificazione_2013.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(_unità.out_Certificazione_2013)
                            CType(_unità.out_Certificazione_2013.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                        End If
                        _unità.out_Certificazione_2013.Nome_Certificazione = _unità.Nome
                        ' Units are keyed by GUID. Dictionary.Add throws on a repeated key, which
                        ' ends the whole method in the outer Catch.
                        c_UI.Add(_unità.GUID, _unità.out_Certificazione_2013)
                    Next
                End If

                ' Same kind of certificate as the ante one, but with the third flag set and this
                ' scenario's GUID, so it loads the results stored for this scenario.
                Dim s As clCertificazione_OUTPUT = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, GUID, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
                Dim EsitoCertSTATOUI As Boolean = s.CaricaDaXML()
                Dim cs_UI As New Dictionary(Of String, clCertificazione_OUTPUT)
                If EsitoCertSTATOUI Then
                    For Each _unità In ClGlobal.edificio.UnitàImmobiliari
                        If _unità.Dati_Aggiuntivi.InterventoSuperBonus = False Then
                            Continue For
                        End If
                        ' Scenario certificates for units are rebuilt and certified on every call
                        ' and are never stored on the unit, unlike the ante ones above.
                        Dim _s As clCertificazione_OUTPUT = New clCertificazione_OUTPUT(_unità.Nome, ClGlobal.folderTemp, _unità.GUID, False, False, True, False, GUID, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
                        _s.CaricaDaXML()
                        _s.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(_s)
                        CType(_s.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                        _s.Nome_Certificazione = _unità.Nome
                        cs_UI.Add(_unità.GUID, _s)
                    Next
                End If

                ' Both whole-building loads must succeed. Otherwise risparmioEP and risparmioEPUI
                ' keep their previous values.
                If EsitoCertSTATOUI AndAlso EsitoCertAnteUI Then
                    risparmioEP = c.Qp_nren - s.Qp_nren
                    risparmioEPUI = New Dictionary(Of String, Double)
                    ' Loops over all units, including those skipped above.
                    For Each _unità In ClGlobal.edificio.UnitàImmobiliari
                        Try
                            ' A unit missing from either dictionary makes the lookup throw
                            ' KeyNotFoundException. The inner Catch then records 0 for it instead
                            ' of aborting the loop.
                            risparmioEPUI.Add(_unità.GUID, c_UI(_unità.GUID).Qp_nren - cs_UI(_unità.GUID).Qp_nren)
                        Catch ex As Exception
                            risparmioEPUI.Add(_unità.GUID, 0)
                        End Try
                    Next
                End If

            Catch ex As Exception
                ' Failures are only written to the console. Nothing is reset, so fields assigned
                ' before the exception keep those values.
                Console.WriteLine("Scenario: " & Descrizione & ", errore nel calcolo del risparmio EP")
            End Try
        End Sub

    End Class
End Namespace
