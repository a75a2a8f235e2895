' Builds the BONUSCASA spending-ceiling evaluation for a scenario by splitting each selected
' intervention's costs, VAT and fees across the UIs in UnitàImmobiliariSuperbonus. Building-wide
' fee rates are first derived from infoCompensi and the project totals in prog.InterventiProgetto.
' A single loop over the UIs then prorates each cost by area, usage or power and records it
' through AddCostoIntervento on that UI's entry in the ValutazioneMassimaliSpesa. After the loop a
' warning is chosen from the no-intervention and missing-cost checks, and VM.Calcola runs last, so
' it sees every entry added for every UI.
Imports TERMOLOG.Archivi.Certificazione.MassimaleIntervento
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Certificazione
    Partial Public Module helperValutazioneMassimali

        ''' <summary>
        ''' Reads BACS and barrier costs from scenario.ValutazioneDetrazioni.DatiInput, areas,
        ''' counts and per-structure usage from InfoInterventiAnteOperam, and fee amounts from
        ''' infoCompensi. It returns the same VM it fills, after Calcola.
        ''' </summary>
        Public Function ValutaMassimaliAnteOperamMiTE_BONUSCASA(scenario As Scenario,
                                                                InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                                infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
            'Calcolo del bonus di un modello che calcola solo i costi degli interventi ammissibili
            On Error Resume Next
            ' The per-UI entries filled in the loop below are fetched from this object through
            ' MassimaliUI(ui.GUID).
            Dim VM = New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            'Prendo le superifici per l'ultimo calcolo
            'Procedo procedendo singolarmente per tipology costruttiva di componente e singolarmente per proprietario di unità immobiliare
            Dim ispareti As Boolean = (prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali) OrElse (prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso prog.InterventiProgetto.IsolamentoOpachePiu25Verticali)
            Dim isZNR As Boolean = prog.InterventiProgetto.IsolamentoOpacheZNR
            Dim isorizz As Boolean = (prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali) OrElse (prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali)
            Dim isCoperture As Boolean = prog.InterventiProgetto.IsolamentoCopertureZNR
            ' A disabled family contributes 0 m², so it drops out of the denominator of
            ' MCK_PareteCoperture below.
            Dim supPareti As Single = If(ispareti, InfoInterventiAnteOperam.SupPareti, 0)
            Dim supOrizz As Single = If(isorizz, InfoInterventiAnteOperam.SupOrizzontali, 0)
            Dim supSerramenti As Single = InfoInterventiAnteOperam.SupSerramenti
            Dim MCK_Pareti As Single
            Dim MCK_Orizz As Single
            Dim MCK_AUE As Single
            ' These are the project-level totals for the ZNR walls and roofs, forced to 0 when the
            ' matching flag is off, so they also weigh nothing in the fee split.
            Dim CostoUnitarioParetiZNR As Single = If(isZNR, prog.InterventiProgetto.IsolamentoOpacheZNR_Costo, 0)
            Dim CostoUnitarioPareteCoperture As Single = If(isCoperture, prog.InterventiProgetto.IsolamentoCopertureZNR_Costo, 0)
            Dim CostoUnitarioZNRCoperture As Single
            Dim CostoUnitarioZNRPareti As Single
            Dim MCK_ZNRPareti As Single
            Dim MCK_PareteCoperture As Single

            If isZNR OrElse isCoperture Then
                ' The CoibentazioneTrainante fee is split in proportion to cost. For example, with
                ' a fee of 3000, facade costs of 20000 and ZNR and roof costs of 5000 each, the
                ' total is 30000, so each ZNR share is 3000*5000/30000 = 500.
                Dim TotalCostFacade = prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo +
                                      prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo + prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo
                ' With a zero total the two ZNR fee shares stay 0 and no division happens.
                If TotalCostFacade + CostoUnitarioParetiZNR + CostoUnitarioPareteCoperture > 0 Then
                    CostoUnitarioZNRPareti = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * CostoUnitarioParetiZNR / (TotalCostFacade + CostoUnitarioParetiZNR + CostoUnitarioPareteCoperture)
                    CostoUnitarioZNRCoperture = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * CostoUnitarioPareteCoperture / (TotalCostFacade + CostoUnitarioParetiZNR + CostoUnitarioPareteCoperture)
                End If
            End If

            If supPareti > 0 Then MCK_Pareti = (prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo) / supPareti
            If supOrizz > 0 Then MCK_Orizz = (prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo + prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo) / supOrizz
            ' The fee left after the ZNR shares is spread per square metre of enabled walls and
            ' horizontals. Continuing the example with 200 m² of walls and no horizontals:
            ' (3000-500-500)/200 = 10 per m², later multiplied by each structure's area for the
            ' UI.
            If supPareti > 0 OrElse supOrizz > 0 Then MCK_PareteCoperture = (infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso - CostoUnitarioZNRPareti - CostoUnitarioZNRCoperture) / (supPareti + supOrizz)
            If supSerramenti > 0 Then MCK_AUE = prog.InterventiProgetto.Serramenti_Costo / supSerramenti
            ' MCK_ZNRPareti is the Serramenti fee per square metre of supSerramenti. The door and
            ' window entries below use it as their fee rate.
            If supSerramenti > 0 Then MCK_ZNRPareti = infoCompensi.OpereEdilizie.Serramenti.Compenso / supSerramenti

            Dim MCK_Centrali As Single
            ' The heating fee is divided evenly over all plants counted for H, W and C. With 2, 1
            ' and 0 plants and a fee of 1200, each gets 400, later scaled by the UI's share of the
            ' plant's system area.
            If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 OrElse InfoInterventiAnteOperam.NrCentraliC > 0 Then MCK_Centrali = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW + InfoInterventiAnteOperam.NrCentraliC)

            ' Keyed by photovoltaic system GUID. Item1 is the summed ui(prog) weight of the UIs
            ' the system serves, Item2 the power and Item3 the battery capacity used for
            ' proration.
            Dim dictRip As New Dictionary(Of String, Tuple(Of Single, Single, Single))
            If (prog.InterventiProgetto.InstallazioneFotovoltaico OrElse prog.InterventiProgetto.BatterieAccumulo) Then

                Dim fvList = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                ' With exactly one system, the project-level power and battery capacity are used.
                ' The UI loop still reads only systems in state Nuovo, so a single system in any
                ' other state is never prorated.
                If fvList.Count = 1 Then
                    'E' solo uno per volta
                    Dim sol = fvList(0)
                    Dim totkWH As Single = 0
                    For Each ui In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        ' sol(ui.GUID) tells whether this system serves the UI. Only the weights
                        ' of served UIs enter the denominator.
                        If sol(ui.GUID) Then totkWH += ui(prog)
                    Next
                    dictRip.Add(sol.GUID, New Tuple(Of Single, Single, Single)(totkWH, prog.InterventiProgetto.PotenzaFotovoltaico, prog.InterventiProgetto.CapacitàBatterie))
                Else
                    'Esiste la possibilita che ne sia stato inserito uno vero e proprio ed una sostituzione 
                    For Each sol In fvList.FindAll(Function(x) x.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo)
                        Dim totkWH As Single = 0
                        For Each ui In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                            If sol(ui.GUID) Then totkWH += ui(prog)
                        Next
                        dictRip.Add(sol.GUID, New Tuple(Of Single, Single, Single)(totkWH, CType(sol.out.Pnph, Single), CType(sol.out.PnpBatt, Single)))
                    Next
                End If

            End If

            Dim MCK_Fotovoltaico As Single = 0
            Dim MCK_Batterie As Single = 0
            Dim BonusFotovoltaico As Single = 0
            Dim BonusBatterie As Single = 0

            If (prog.InterventiProgetto.InstallazioneFotovoltaico) Then
                If prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then
                    ' Cost and fee are turned into rates per unit of power. For example, 12000 of
                    ' cost over 6 gives 2000, and the UI loop multiplies the rate back by the
                    ' system's power and the UI weight.
                    MCK_Fotovoltaico = prog.InterventiProgetto.InstallazioneFotovoltaico_Costo / prog.InterventiProgetto.PotenzaFotovoltaico
                    BonusFotovoltaico = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / prog.InterventiProgetto.PotenzaFotovoltaico
                End If
            End If

            If (prog.InterventiProgetto.BatterieAccumulo) Then
                If prog.InterventiProgetto.CapacitàBatterie > 0 Then
                    MCK_Batterie = prog.InterventiProgetto.BatterieAccumulo_Costo / prog.InterventiProgetto.CapacitàBatterie
                    BonusBatterie = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / prog.InterventiProgetto.CapacitàBatterie
                End If
            End If

            'Una mano invisibile ha segnalto che nessun intervento è stato selezionato. Lo avviso
            Dim NoInterventi As Boolean = Not prog.InterventiProgetto.HaIntervento
            'Una mano invisibile ha segnalom che non ho inserito i costi. Lo avviso
            Dim isCostiMissing_Relazione, isCostiMissing_Strutture, isCostiMissing_Generatori As Boolean
            isCostiMissing_Relazione = False
            isCostiMissing_Strutture = False
            isCostiMissing_Generatori = False
            ' The three flags are reset to False before CheckCosti receives them. The warning
            ' block after the loop reads them together with the list of messages returned here.
            Dim listadiControllocosti = prog.InterventiProgetto.CheckCosti(isCostiMissing_Relazione, isCostiMissing_Strutture, isCostiMissing_Generatori)

            'Ripartisco per ogni UI
            Dim CaldaiaAccatastata As Boolean = False
            For Each ui In ClGlobal.edificio.UnitàImmobiliariSuperbonus

                Dim muivm = VM.MassimaliUI(ui.GUID)
                ' ui(prog) gives the weight used to prorate building-wide costs and photovoltaic
                ' shares for this UI.
                Dim SupUI As Single = ui(prog)    'Peso per ponderazione

                'Defisco la ripartizione Generale della UI sulla superficei totale
                Dim fk As Single = 0
                ' The building-wide ratio, for example 80/400 = 0.2, so a BACS cost of 10000
                ' becomes 2000 for this UI. Later blocks overwrite pesoGenerale with their own
                ' ratios, so the BACS, barrier, relamping and ZNR blocks must stay before the
                ' structure loops.
                Dim pesoGenerale = SupUI / InfoInterventiAnteOperam.SupEdificio
                If prog.InterventiProgetto.BACS Then
                    ' The cost passed on is the sum of the MiTE and the other cost. VAT, other
                    ' costs and the fee are prorated separately with the same ratio.
                    fk = scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.CostoMiTE + scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.Costo
                    muivm.AddCostoIntervento(TipoInterventoMassimale.BACS, fk * pesoGenerale,
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * pesoGenerale,
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * pesoGenerale,
                                             0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * pesoGenerale)
                End If

                If prog.InterventiProgetto.BarriereArchitettoniche Then
                    fk = scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.CostoMiTE + scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.Costo
                    muivm.AddCostoIntervento(TipoInterventoMassimale.Barriere, fk * pesoGenerale,
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.IVA * pesoGenerale,
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.AltriCosti * pesoGenerale,
                                             0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso * pesoGenerale)
                End If

                If prog.InterventiProgetto.Relamping Then

                    ' Relamping carries cost and VAT only. The remaining amounts, the fee
                    ' included, are passed as zero.
                    muivm.AddCostoIntervento(TipoInterventoMassimale.Illuminazione, prog.InterventiProgetto.Relamping_Costo * pesoGenerale,
                                             prog.InterventiProgetto.Relamping_IVA * pesoGenerale, 0, 0, 0 * pesoGenerale)
                End If

                If isZNR Then
                    ' ZNR walls and ZNR roofs are both recorded under StruttureZNR, each with its
                    ' own cost, VAT and fee share prorated by the building-wide ratio.
                    muivm.AddCostoIntervento(TipoInterventoMassimale.StruttureZNR, CostoUnitarioParetiZNR * pesoGenerale,
                     prog.InterventiProgetto.IsolamentoOpacheZNR_IVA * pesoGenerale, 0, 0, CostoUnitarioZNRPareti * pesoGenerale)
                End If

                If isCoperture Then
                    muivm.AddCostoIntervento(TipoInterventoMassimale.StruttureZNR, CostoUnitarioPareteCoperture * pesoGenerale,
                     prog.InterventiProgetto.IsolamentoCopertureZNR_IVA * pesoGenerale, 0, 0, CostoUnitarioZNRCoperture * pesoGenerale)
                End If


                'CapoStruttureOpache
                If prog.InterventiProgetto.IsolamentoOpacheMeno25 OrElse prog.InterventiProgetto.IsolamentoOpachePiu25 Then
                    'Coperture
                    If isorizz Then
                        For Each copertura In InfoInterventiAnteOperam.CopertureSoffitti
                            ' Returns this UI's area of the structure in zone ZR. A zero result
                            ' skips the structure for this UI.
                            Dim suo = dammiSuperficie(copertura.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                'La singola opaca è ripartita preso uno (Meno 25 o +25) dipende dalla UI
                                'Ma di quanto? Potrebbe anche essere interamente occupata da una unità piuttosto che da un'altra
                                pesoGenerale = suo / InfoInterventiAnteOperam(copertura.Id)
                                fk = copertura.CostoMiTE + copertura.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, copertura.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                        For Each copertura In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                            Dim suo = dammiSuperficie(copertura.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                'La singola precalcolata è ripartita preso uno (Meno 25 o +25) dipende dalla UI
                                'Ma di quanto? Potrebbe anche essere interamente occupata da una unità piuttosto che da un'altra
                                pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Precal(copertura.Id)
                                fk = copertura.CostoMiTE + copertura.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, copertura.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                        'Pavimenti
                        'Stringhe è un orrore. Sono stato giù con il cervello. Il problema è che non so che numero abbia un pavimento e quindi su dictionary anagrafica piloto
                        'non trovo il riferimento e nondovrei accedervi. Da sistemare come da sostituire il tutto.
                        'Ma come posso fare?.. ora ho qud GUID ma i passaggi nel dictdi InfoAO si rifanno ancora agli ID.. brrrr

                        For Each Pavimento In InfoInterventiAnteOperam.Pavimenti
                            Dim suo = dammiSuperficie(Pavimento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                'Idem come sopra
                                pesoGenerale = suo / InfoInterventiAnteOperam(Pavimento.Id)
                                fk = Pavimento.CostoMiTE + Pavimento.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, Pavimento.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next

                        For Each Pavimento In InfoInterventiAnteOperam.PavimentiPrecalcolate
                            Dim suo = dammiSuperficie(Pavimento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                'Idem come sopra
                                pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Precal(Pavimento.Id)
                                fk = Pavimento.CostoMiTE + Pavimento.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, Pavimento.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                        For Each pavimentoTerra In InfoInterventiAnteOperam.Terra
                            Dim suo = dammiSuperficie(pavimentoTerra.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                'Idem come sopra
                                pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Terra(pavimentoTerra.Id)
                                fk = pavimentoTerra.CostoMiTE + pavimentoTerra.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, pavimentoTerra.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                    End If

                    'Pareti
                    If ispareti Then
                        For Each Parete In InfoInterventiAnteOperam.Pareti
                            Dim suo = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then

                                pesoGenerale = suo / InfoInterventiAnteOperam(Parete.Id)
                                fk = Parete.CostoMiTE + Parete.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, Parete.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                        For Each Parete In InfoInterventiAnteOperam.ParetiPrecalcolate
                            Dim suo = dammiSuperficie(Parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If suo > 0 Then
                                pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Precal(Parete.Id)
                                fk = Parete.CostoMiTE + Parete.CostoNonMiTE
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Strutture, fk * pesoGenerale, Parete.IVA * pesoGenerale, 0, 0, MCK_PareteCoperture * suo)
                            End If
                        Next
                    End If
                End If

                ' Runs only when window work is selected and at least one of the window, door or
                ' precalculated door lists has entries.
                If prog.InterventiProgetto.Serramenti AndAlso (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse InfoInterventiAnteOperam.Porte.Count > 0 OrElse InfoInterventiAnteOperam.PortePrecalcolate.Count > 0) Then
                    'Infissi
                    For Each Porta In InfoInterventiAnteOperam.Porte
                        Dim suo = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        ' When the door has no area as an opaque structure, its area as an opening
                        ' in an opaque structure is tried instead.
                        If suo = 0 Then suo = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        If suo > 0 Then
                            pesoGenerale = suo / InfoInterventiAnteOperam(Porta.Id)
                            fk = Porta.CostoMiTE + Porta.CostoNonMiTE
                            muivm.AddCostoIntervento(TipoInterventoMassimale.Serramenti, fk * pesoGenerale, Porta.IVA * pesoGenerale, 0, 0, MCK_ZNRPareti * suo)
                        End If
                    Next
                    For Each Porta In InfoInterventiAnteOperam.PortePrecalcolate
                        Dim suo = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        If suo = 0 Then suo = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        If suo > 0 Then
                            pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Precal(Porta.Id)
                            fk = Porta.CostoMiTE + Porta.CostoNonMiTE
                            muivm.AddCostoIntervento(TipoInterventoMassimale.Serramenti, fk * pesoGenerale, Porta.IVA * pesoGenerale, 0, 0, MCK_ZNRPareti * suo)
                        End If
                    Next

                    For Each Finestra In InfoInterventiAnteOperam.Serramenti
                        Dim suo = dammiSuperficie(Finestra.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        If suo > 0 Then
                            pesoGenerale = suo / InfoInterventiAnteOperam.Uso_Fin(Finestra.Id)
                            ' Windows enter the calculation only when flagged as the object of the
                            ' intervention or when siTrasm is set.
                            If Finestra.StrutturaOggettoIntervento OrElse (Finestra.siTrasm) Then
                                fk = Finestra.CostoMiTE + Finestra.CostoNonMiTE
                                ' The VAT is reduced to the share of CostoMiTE within CostoMiTE
                                ' plus CostoSchermaturaMiTE. For example, VAT 1000, ratio 0.5,
                                ' 3000 and 1000 give 1000*0.5*3000/4000 = 375. When that sum is
                                ' zero, the full prorated VAT is kept.
                                muivm.AddCostoIntervento(TipoInterventoMassimale.Serramenti, fk * pesoGenerale, If(Finestra.CostoMiTE + Finestra.CostoSchermaturaMiTE <> 0, Finestra.IVA * pesoGenerale * Finestra.CostoMiTE / (Finestra.CostoMiTE + Finestra.CostoSchermaturaMiTE), Finestra.IVA * pesoGenerale), 0, 0, MCK_ZNRPareti * suo)
                            End If

                        End If
                    Next
                End If

                'Aggiungo i costi dell'impianto. C'è subito da fare un distinguo perchè essendo di Tipo TermoLog Designer anche se la UI ha nuovo impianto del satto in
                'stato NON VA bene. per distinguere se l'elemento ha attiva la compilazione dovrei e potrei interrogare codItem che ha solo caldaia/pdc/terreno (canlda già accatastata
                'va verificat
                If prog.InterventiProgetto.SostituzioneImpianto AndAlso (prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS OrElse prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento) Then

                    ' Plants active in the current-state configuration for all three services.
                    ' Each one is checked against the UI before any cost is added.
                    Dim lstAttivi = ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                    For Each cnpg In lstAttivi
                        If cnpg.ServeUI(ui.GUID, InfoInterventiAnteOperam.ZR) Then
                            ' Generators not flagged OggettoIntervento are skipped. The first
                            ' flagged one triggers the entries for this plant, and the Exit For at
                            ' the end stops the scan, so each plant adds at most one entry per
                            ' service for a UI.
                            For g = 0 To cnpg.generatori_XML.Count - 1
                                If cnpg.generatori_XML(g).OggettoIntervento Then
                                    CaldaiaAccatastata = True
                                Else
                                    Continue For
                                End If

                                If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento Then
                                    If cnpg.Serve_H Then
                                        If ui.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, cnpg.GUID_SI_H, "STATODIFATTO") Then
                                            ' The UI's weight over the area of the heating system
                                            ' the plant feeds. For example, 80/200 = 0.4 of the
                                            ' plant cost and 0.4 of MCK_Centrali.
                                            pesoGenerale = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(cnpg.GUID_SI_H)
                                            fk = cnpg.CostoMiTE + cnpg.CostoNonMiTE
                                            muivm.AddCostoIntervento(TipoInterventoMassimale.Generatore, fk * pesoGenerale, cnpg.IVA * pesoGenerale, 0, 0, MCK_Centrali * pesoGenerale)
                                        End If
                                    End If
                                End If
                                ' ACS and cooling repeat the heating step against their own system
                                ' GUID. Each enabled service the plant serves adds its own entry
                                ' with its own ratio.
                                If prog.InterventiProgetto.SostituzioneImpiantoACS Then
                                    If cnpg.Serve_W Then
                                        'Devo verificare che sia ancora NON VA
                                        If ui.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, cnpg.GUID_SI_W, "STATODIFATTO") Then
                                            pesoGenerale = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(cnpg.GUID_SI_W)
                                            fk = cnpg.CostoMiTE + cnpg.CostoNonMiTE
                                            muivm.AddCostoIntervento(TipoInterventoMassimale.Generatore, fk * pesoGenerale, cnpg.IVA * pesoGenerale, 0, 0, MCK_Centrali * pesoGenerale)
                                        End If
                                    End If

                                End If

                                If prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento Then
                                    If cnpg.Serve_SoloC Then
                                        If ui.Get_Utilizza_Un_SI_C(InfoInterventiAnteOperam.ZR, cnpg.GUID_SI_C, "STATODIFATTO") Then
                                            pesoGenerale = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(cnpg.GUID_SI_C)
                                            fk = cnpg.CostoMiTE + cnpg.CostoNonMiTE
                                            muivm.AddCostoIntervento(TipoInterventoMassimale.Generatore, fk * pesoGenerale, cnpg.IVA * pesoGenerale, 0, 0, MCK_Centrali * pesoGenerale)
                                        End If
                                    End If
                                End If
                                ' Ends the generator scan after the first flagged generator has
                                ' been handled.
                                Exit For
                            Next
                        End If
                    Next
                End If


                If prog.InterventiProgetto.InstallazioneSolareTermico Then

                    ' Only solar thermal systems in state Nuovo that serve this UI are prorated.
                    For Each sola In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").FindAll(Function(x) x.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo)
                        If sola.ServeUI(ui, InfoInterventiAnteOperam.ZR) Then
                            ' The ratio comes from dammiRipartizioneSolare using the system areas
                            ' in dictSupSI. The entry below carries cost and VAT only, with a zero
                            ' fee.
                            pesoGenerale = dammiRipartizioneSolare(sola, ui, InfoInterventiAnteOperam.ZR, InfoInterventiAnteOperam.dictSupSI, True)
                            fk = sola.CostoMiTE + sola.CostoNonMiTE
                            muivm.AddCostoIntervento(TipoInterventoMassimale.SolareTermico, fk * pesoGenerale, sola.IVA * pesoGenerale, 0, 0, 0)
                        End If
                    Next
                End If



                If (prog.InterventiProgetto.InstallazioneFotovoltaico OrElse prog.InterventiProgetto.BatterieAccumulo) Then

                    For Each sola As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).FindAll(Function(x) x.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo)
                        ' The UI's weight over the total weight of the UIs served by the system,
                        ' taken from dictRip as filled before the loop.
                        pesoGenerale = SupUI / dictRip(sola.GUID).Item1
                        Dim bat As Single = dictRip(sola.GUID).Item3
                        Dim potenza As Single = dictRip(sola.GUID).Item2
                        Dim IvaMq As Single = 0

                        If prog.InterventiProgetto.BatterieAccumulo Then
                            IvaMq = 0
                            ' Battery VAT is prorated like the cost: the project VAT times the
                            ' system capacity over the project capacity, times the UI ratio. With
                            ' a capacity of zero the VAT stays 0.
                            If prog.InterventiProgetto.CapacitàBatterie > 0 Then IvaMq = prog.InterventiProgetto.BatterieAccumulo_IVA * bat * pesoGenerale / prog.InterventiProgetto.CapacitàBatterie
                            muivm.AddCostoIntervento(TipoInterventoMassimale.Batterie, MCK_Batterie * bat * pesoGenerale, IvaMq, 0, 0, BonusBatterie * bat * pesoGenerale)
                        End If

                        If prog.InterventiProgetto.InstallazioneFotovoltaico Then
                            IvaMq = 0
                            If prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then IvaMq = prog.InterventiProgetto.InstallazioneFotovoltaico_IVA * potenza * pesoGenerale / prog.InterventiProgetto.PotenzaFotovoltaico
                            ' For example, a rate of 2000 per unit, power 6 and ratio 0.25 give a
                            ' cost of 3000. The fee uses BonusFotovoltaico the same way, and the
                            ' VAT is 1200*6*0.25/6 = 300 for a project VAT of 1200.
                            muivm.AddCostoIntervento(TipoInterventoMassimale.Fotovoltaico, MCK_Fotovoltaico * potenza * pesoGenerale, IvaMq, 0, 0, BonusFotovoltaico * potenza * pesoGenerale)
                        End If

                    Next


                End If

                muivm = Nothing
            Next

            ' Warnings take precedence in order: no intervention at all, then missing costs, then
            ' a missing replaced generator. Only one is stored.
            If NoInterventi Then
                VM.Warning = Warning_ProgettoSenzaInterventi
            Else
                If isCostiMissing_Relazione OrElse isCostiMissing_Strutture OrElse isCostiMissing_Generatori Then
                    Dim w = Warning_ProgettoSenzaCosto
                    Dim wh As String
                    ' When several flags are true, the last assignment wins, so the Generatori
                    ' location overrides Strutture, which overrides Relazione.
                    If isCostiMissing_Relazione Then wh = "nel menu Relazione nella sezione «Dettagli e costi degli interventi»"
                    If isCostiMissing_Strutture Then wh = "nel menu Strutture nella sezione «Computo»"
                    If isCostiMissing_Generatori Then wh = "nel menu Generatori nella sezione «Computo»"
                    ' The first placeholder receives the menu location and the second the
                    ' CheckCosti messages, each on its own line after
                    ' ControlliStringhe.ElencoPuntato.
                    VM.Warning = String.Format(w, wh, vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", listadiControllocosti))
                ElseIf isCostiMissing_Generatori OrElse Not CaldaiaAccatastata Then
                    'Strano ma vero. Nel caso in cui sostituisca un generatore con generatore di tipo diverso (personalizzato o che non riproduce paramtetri termotecnici reali)
                    'prendo il PDC che è accatastato. Quindi dalla variabile CaldaiaAccatastata vedo se ho o meno accatastato almeno una pdc.
                    'Se ci sono stati errori sul costa degli interventi e questi sono filtrati sulla sezione Generatori allora la pdc c'è ma ha costi inferiori. OK.
                    'Se gli errori sul costo sono filtrati su un'altra sezione (non generatori) e SO CHE sono a zer posso escludermi la sostituzion edel geneatore scoprendo che
                    'la PDC non è accatastata. Quindi do come errore che potrei, in caso contrario è sempre Warning_ProgettoSenzaCosto.

                    If prog.InterventiProgetto.SostituzioneImpianto AndAlso (prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS) Then
                        ' Raised only when heating or ACS replacement is selected. A cooling-only
                        ' replacement never triggers this warning.
                        VM.Warning = Warning_ProgettoSenzaGeneratori
                    End If

                End If

            End If

            ' Runs after every UI has received its entries, with BONUSCASA as the bonus type, so
            ' the totals include all prorated costs, VAT and fees.
            VM.Calcola(Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUSCASA, scenario.ValutazioneDetrazioni, infoCompensi)
            Return VM

        End Function


    End Module
End Namespace
