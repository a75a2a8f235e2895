' Apportions a Superbonus scenario's intervention costs and professional-fee caps among the
' building's units, and returns them as ValutazioneMassimaliSpesa results for one or all four
' Superbonus rates. CalcolaMassimali_SUPERBONUS makes three passes over scenario.Sostituzioni. The
' first builds building-wide totals that turn each infoCompensi fee into a rate. The second gives
' each unit in ClGlobal.edificio.UnitàImmobiliariSuperbonus its share, by area or by a
' plant-sharing factor. The third books, at building level, the photovoltaic systems that no
' single unit claimed. The public functions call it and then run Calcola with their bonus type;
' every function runs under On Error Resume Next.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Compensi

Namespace Certificazione

    Partial Public Module helperValutazioneMassimali


        ''' <summary>
        ''' Builds one cost and fee evaluation and derives from it a dictionary keyed by SUPERBONUS,
        ''' SUPERBONUS_90, SUPERBONUS_70 and SUPERBONUS_65, each value having had Calcola run with
        ''' its own type. Callers that need just one rate use the single-type functions below, which
        ''' repeat the whole apportioning.
        ''' </summary>
        Public Function ValutaMassimali_SUPERBONUS(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)

            ' Under On Error Resume Next a failing statement is skipped and the next one runs, so
            ' a failure inside CalcolaMassimali_SUPERBONUS, Clone or Calcola does not reach the
            ' caller.
            On Error Resume Next

            Dim result As Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa) = New Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)

            ' The costly apportioning runs once here; the four rates differ only in the Calcola
            ' step applied afterwards.
            Dim vmsbase As ValutazioneMassimaliSpesa = CalcolaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

            ' All three clones are taken before vmsbase.Calcola runs, so each starts from the same
            ' apportioned state that has not yet been through Calcola; cloning after that call
            ' would hand them whatever state Calcola leaves on vmsbase.
            Dim vms_alSB As ValutazioneMassimaliSpesa = vmsbase.Clone()
            Dim vms_al70 As ValutazioneMassimaliSpesa = vmsbase.Clone()
            Dim vms_al65 As ValutazioneMassimaliSpesa = vmsbase.Clone()

            'BONUS
            vmsbase.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)
            ' vmsbase itself becomes the SUPERBONUS entry rather than being cloned a fourth time.
            result.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, vmsbase)

            ' Each clone gets Calcola with its own rate type and the same
            ' scenario.ValutazioneDetrazioni and infoCompensi, so the entries differ only by the
            ' bonus type passed.
            vms_alSB.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)
            result.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, vms_alSB)


            vms_al70.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)
            result.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, vms_al70)

            vms_al65.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)
            result.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, vms_al65)

            ' The keys are distinct enum members, so Dictionary.Add never meets a duplicate key
            ' here.
            Return result

        End Function

        ''' <summary>
        ''' Single-rate variant for SUPERBONUS: runs the full apportioning and one Calcola with that
        ''' type, built the same way as the SUPERBONUS entry of ValutaMassimali_SUPERBONUS.
        ''' </summary>
        Public Function ValutaMassimali_SUPERBONUS_110(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            On Error Resume Next

            ' A fresh evaluation is built on every call; nothing is cached between the single-rate
            ' functions.
            Dim vms As ValutazioneMassimaliSpesa = CalcolaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

            vms.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)

            Return vms

        End Function

        ''' <summary>
        ''' Same as ValutaMassimali_SUPERBONUS_110, except that Calcola is given SUPERBONUS_90.
        ''' </summary>
        Public Function ValutaMassimali_SUPERBONUS_90(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            On Error Resume Next

            Dim vms As ValutazioneMassimaliSpesa = CalcolaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

            vms.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)

            Return vms

        End Function

        ''' <summary>
        ''' Same as ValutaMassimali_SUPERBONUS_110, except that Calcola is given SUPERBONUS_70.
        ''' </summary>
        Public Function ValutaMassimali_SUPERBONUS_70(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            On Error Resume Next

            Dim vms As ValutazioneMassimaliSpesa = CalcolaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

            vms.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)

            Return vms

        End Function

        ''' <summary>
        ''' Same as ValutaMassimali_SUPERBONUS_110, except that Calcola is given SUPERBONUS_65.
        ''' </summary>
        Public Function ValutaMassimali_SUPERBONUS_65(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            On Error Resume Next

            Dim vms As ValutazioneMassimaliSpesa = CalcolaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

            vms.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)

            Return vms

        End Function

        ''' <summary>
        ''' Returns one ValutazioneMassimaliSpesa holding the four cost values and the fee cap of
        ''' each intervention category, per unit in MassimaliUI and at building level in
        ''' MassimaliEdificio. sostituzioniApplicate picks whether structure substitutions are
        ''' identified by IdDopo or IdPrima. The fee rates from the first pass must exist before the
        ''' second pass reads them. The GUID list filled by the second pass steers the third pass.
        ''' Calcola is not run here.
        ''' </summary>
        Private Function CalcolaMassimali_SUPERBONUS(ByVal scenario As Scenario, sostituzioniApplicate As Boolean, _
                                                   infoCompensi As ClassInfoPerc, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            ' Errors anywhere in the three passes are skipped statement by statement, and
            ' processing carries on with the next statement.
            On Error Resume Next

            ' Built from the shared ClGlobal.edificio and the scenario's ValutazioneDetrazioni;
            ' the second pass reads per-unit entries from its MassimaliUI by unit GUID.
            Dim vms As ValutazioneMassimaliSpesa = New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            ' Building area used as the denominator of every area-based unit share (the unit's
            ' Superficie_2013 divided by this). For example, an 80 m² unit in a 400 m² building
            ' gets a factor of 0.2.
            Dim metriQuadriEdificioRiscaldato As Double = ClGlobal.edificio.Superficie_2013Superbonus

            'prendo i dati sulla ripartizione in SI e in NSI
            Dim RipartizioneSI_NSI As Dictionary(Of String, Single) = dammiRipartizioneSI(ClGlobal.edificio.UnitàImmobiliariSuperbonus, collezionezone)


            ' GUIDs of photovoltaic systems already charged wholly to one unit in the per-unit
            ' pass. The final pass skips these so their cost is not booked a second time at
            ' building level.
            Dim idsolarefotosba As New List(Of String)



            ' ESIGENZA DI CALCOLARE LA SPESA MASSIMA ANCHE PER SINGOLA UI!

            Dim esisteInterventoSenzaCosto As Boolean = False

            'Prima riduco la superficie delle strutture in base ai valori verificati
            Dim superficieTotaleFinestre As Single
            ' Building-wide accumulators filled by the first pass. Despite their names, the three
            ' superficieTotale_CosintoGenerale values are not areas: the plain one sums
            ' CostoOutput of heating-related items, the _Batterie one sums PnpBatt and the _FT one
            ' sums Pnph of photovoltaic systems.
            Dim superficieTotaleOpache As Single
            Dim superficieTotale_Chiusure_Scherm_Pell As Single
            Dim costoTotaleFinestre As Single
            Dim costoTotale_Chiusure_Scherm_Pell As Single
            Dim superficieTotale_CosintoGenerale As Single
            Dim superficieTotale_CosintoGenerale_Batterie As Single
            Dim superficieTotale_CosintoGenerale_FT As Single
            ' First pass: it only builds totals and writes nothing to vms except the warning. Its
            ' inclusion rules per type match the second pass, because each total becomes the
            ' denominator of a fee rate that the second pass then hands out.
            For Each sost As Sostituzione In scenario.Sostituzioni

                'Struttura
                Select Case sost.Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        ' IIf evaluates both IdDopo and IdPrima and returns an Object that is
                        ' converted to Integer. With substitutions applied, the structure after
                        ' the change is measured; otherwise the one before.
                        Dim id As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                        ' Id 0 means there is no structure on the chosen side. Continue For also
                        ' skips the no-cost check at the end of the loop body for this
                        ' substitution.
                        If id = 0 Then Continue For

                        Select Case sost.TipoStruttura
                            ' Windows and doors feed the same window totals, so they share one
                            ' per-square-metre rate for the Serramenti fee.
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                superficieTotaleFinestre += sost.Area
                                costoTotaleFinestre += sost.CostoOutput
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA

                                superficieTotaleFinestre += sost.Area
                                costoTotaleFinestre += sost.CostoOutput
                            ' Opaque structures add only area, since the insulation fee is spread
                            ' by area alone. Area is added here whatever the orientation; the
                            ' second pass later skips some parete, cassonetto and ponte structures
                            ' by orientation.
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO

                                superficieTotaleOpache += sost.Area
                        End Select


                        'Pellicole, schermature e chiusure
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE, _
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, _
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE

                        ' Closures, films and screens add both area and cost. The cost decides how
                        ' the Serramenti fee is split between windows and screens; the area turns
                        ' each part into a rate.
                        superficieTotale_Chiusure_Scherm_Pell += sost.Area
                        costoTotale_Chiusure_Scherm_Pell += sost.CostoOutput

                        'Generatore
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        ' Looks up the heating plant by its new GUID. The three skip rules below
                        ' are repeated in the second pass, so the generator cost total matches
                        ' what is later apportioned.
                        Dim cf = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                        'skippo nel caso di centrale termica che sia: solo C
                        If cf.Serve_SoloC Then Continue For
                        'skippo nel caso di centrale termica che sia: solo W e che non sostituisca uno scaldaacqua a PdC
                        If cf.Serve_SoloW AndAlso Not cf.SostituisceScaldaacquaconPDC Then Continue For
                        'skippo nel caso di centrale termica che sia: solo H: va fatto un ragionamento a parte
                        If cf.Teleriscaldamento(True) AndAlso Not scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then Continue For
                        ' The generator's CostoOutput joins the cost pool over which the heating
                        ' fee is spread.
                        superficieTotale_CosintoGenerale += sost.CostoOutput

                        'valvole o contabilizzazione
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE, _
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        ' Valves and metering always join the heating cost pool, with no plant
                        ' check.
                        superficieTotale_CosintoGenerale += sost.CostoOutput
                        'pompe
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        ' Circulation pumps count only when they name a heating system to replace.
                        If Not String.IsNullOrEmpty(sost.GUIDSI_H_DaSostituire) Then
                            superficieTotale_CosintoGenerale += sost.CostoOutput
                        End If
                        'UTA
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        ' UTA substitutions count only when the UTA's Serve_H is true.
                        Dim uta = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleNuova)
                        If uta.Serve_H Then
                            superficieTotale_CosintoGenerale += sost.CostoOutput
                        End If
                        'solare o fotvoltaico
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        ' Controllo se è presente nella sostituzione la sostituzione della batteria di accumulo
                        If sost.isSolareFotovoltaico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareFoto) Then
                            ' Only photovoltaic substitutions with a GUID contribute, and they
                            ' contribute rated powers rather than costs, so the PV and storage
                            ' fees become rates per unit of Pnph and PnpBatt.
                            Dim proprietaFT As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(sost.GUIDSolareFoto)


                            superficieTotale_CosintoGenerale_Batterie += proprietaFT.out.PnpBatt
                            superficieTotale_CosintoGenerale_FT += proprietaFT.out.Pnph
                        End If
                        'VMC
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        'serre solari
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                        'niente serre per i superbonus
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING, Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                        'niente relamping e scheduling
                End Select

                ' No-cost check: any substitution other than NESSUNO or an E_PONTE structure
                ' raises the flag if its CostoOutput is exactly 0 and its MiTE category is not
                ' CategoriaMiTE_NonPrevista. Substitutions that left the loop earlier through
                ' Continue For are not checked.
                If sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.NESSUNO _
                    AndAlso sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                    If sost.CostoOutput = 0 _
                        AndAlso Not sost.CostoIntervento.CategoriaMiTE_NonPrevista Then
                        esisteInterventoSenzaCosto = True
                    End If
                End If

            Next

            ' The warning is attached only when prog.CostiMiTE is set; otherwise the flag has no
            ' effect.
            If esisteInterventoSenzaCosto AndAlso prog.CostiMiTE Then
                vms.Warning = Warning_InterventoSenzaCosto
            End If

            ' Rate per square metre for the insulation fee. It stays 0 when no opaque area was
            ' collected, so the division never divides by zero. Example: a fee of 3000 over 600 m²
            ' gives 5 per m².
            Dim Massimale_KmqStrutture As Single

            If superficieTotaleOpache > 0 Then
                Massimale_KmqStrutture = infoCompensi.OpereEdilizie.CoibentazioneTrainato.Compenso / superficieTotaleOpache
            End If

            Dim Massimale_KmqFinestre As Single
            Dim Massimale_KmqSchermature As Single

            ' The Serramenti fee is split between windows/doors and closures/films/screens in
            ' proportion to their costs, then each part is divided by its own area. Example: fee
            ' 2000, window cost 30000 and screen cost 10000 give parts of 1500 and 500; over 50 m²
            ' and 25 m² that is 30 and 20 per m².
            If costoTotaleFinestre > 0 OrElse costoTotale_Chiusure_Scherm_Pell > 0 Then

                Dim Massimale_KmqFinestre_totale As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso * costoTotaleFinestre / (costoTotaleFinestre + costoTotale_Chiusure_Scherm_Pell)
                ' Screens receive the remainder, so the two parts add up to the Serramenti fee.
                Dim Massimale_KmqSchermature_totale As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso - Massimale_KmqFinestre_totale
                ' If one side has cost but no area, its rate stays 0 and its part of the fee is
                ' not handed out to any unit.
                If superficieTotaleFinestre > 0 Then
                    Massimale_KmqFinestre = Massimale_KmqFinestre_totale / superficieTotaleFinestre
                End If

                If superficieTotale_Chiusure_Scherm_Pell > 0 Then
                    Massimale_KmqSchermature = Massimale_KmqSchermature_totale / superficieTotale_Chiusure_Scherm_Pell
                End If
            End If

            ' Despite the Kmq name, this is a fee per unit of cost: the heating fee divided by the
            ' summed CostoOutput of generator, valve, metering, pump and UTA items. Example: a fee
            ' of 4000 over 80000 of cost gives 0.05, later multiplied by each item's CostoOutput
            ' and the unit factor.
            Dim Massimale_KmqGeneratore As Single
            If superficieTotale_CosintoGenerale > 0 Then
                Massimale_KmqGeneratore = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / superficieTotale_CosintoGenerale
            End If

            ' Photovoltaic and storage fees per unit of Pnph and PnpBatt respectively; each stays
            ' 0 when its total is not positive.
            Dim Massimale_KmqFotovoltaico As Single
            If superficieTotale_CosintoGenerale_FT > 0 Then
                Massimale_KmqFotovoltaico = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / superficieTotale_CosintoGenerale_FT
            End If
            Dim Massimale_KmqBatterie As Single
            If superficieTotale_CosintoGenerale_Batterie > 0 Then
                Massimale_KmqBatterie = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / superficieTotale_CosintoGenerale_Batterie
            End If

            ' Second pass: for each unit in the Superbonus list, apportions BACS and every
            ' substitution into that unit's MassimaleUI.
            For Each unitaimmobiliare As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus

                ' Per-unit container fetched by GUID from the evaluation built at the start.
                Dim vmsUI As MassimaleUI = vms.MassimaliUI(unitaimmobiliare.GUID)

                ' Area share of the unit. It is used for BACS just below, but later branches
                ' overwrite it with plant-based or cost-based factors. That is why the valve, pump
                ' and UTA branches compute their own fattoreRipartizioneParziale instead of
                ' reading this variable.
                Dim fattoreRipartizioneUI As Single = unitaimmobiliare.Superficie_2013 / metriQuadriEdificioRiscaldato

                ' FARE LA RIPARTIZIONE PER BACS
                If scenario.ValutazioneDetrazioni.DatiInput.CostoBACS > 0 Then
                    ' BACS is split purely by area: each of the four cost parts and the BACS fee
                    ' are multiplied by the unit's share. For example, a BACS cost of 10000 gives
                    ' 2000 to a unit with factor 0.2.
                    vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS, _
                                             scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * fattoreRipartizioneUI, _
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * fattoreRipartizioneUI, _
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * fattoreRipartizioneUI, _
                                             scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.Rimanenza * fattoreRipartizioneUI, _
                                             infoCompensi.ImpiantiMeccanici.BACS.Compenso * fattoreRipartizioneUI)

                End If


                ' Each substitution is revisited for each unit. The unit's share comes from its
                ' measured part of the substitution's area or from a plant-sharing factor,
                ' depending on the type.
                For Each sost As Sostituzione In scenario.Sostituzioni

                    ' costomite starts as the intervention's MiTE cost and costomiteDich at 0.
                    ' Both are handed to dammiCostoMiTE, with the scenario's MiTE evaluation and
                    ' the substitution GUID, before either is used.
                    Dim costomite As Single = sost.CostoIntervento.CostoMiTE


                    Dim costomiteDich As Single = 0
                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, sost.GUID, costomite, costomiteDich)

                    'Struttura
                    Select Case sost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                            ' Same IdDopo/IdPrima choice as the first pass, so the unit is
                            ' measured on the same structure that fed the totals.
                            Dim id As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                            If id = 0 Then Continue For

                            Select Case sost.TipoStruttura
                                'FINESTRA O PORTA
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                    ' Window area of this id inside this unit, capped at the
                                    ' substitution's total Area so the factor never exceeds 1.
                                    ' Example: with Area 20 m² and a unit part of 5 m² the factor
                                    ' is 0.25, so a MiTE cost of 8000 contributes 2000, and the
                                    ' fee gains 5 times Massimale_KmqFinestre.
                                    Dim superficeFinestra As Single = dammiSuperficie(id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, unitaimmobiliare.GUID)

                                    If superficeFinestra > sost.Area Then
                                        superficeFinestra = sost.Area
                                    End If

                                    'rapporto l'area della finestra che andrà coibentata con la quantità totale di finestra
                                    'destinata ad essere sostituita su tutto l'edificio:
                                    'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                    Dim fattore As Single
                                    ' With Area 0 no cost is added, but the fee step below still
                                    ' runs, with a unit area capped to at most 0.
                                    If sost.Area > 0 Then
                                        fattore = superficeFinestra / sost.Area
                                        ' The fee argument is 0 here. The window fee is added to
                                        ' Interventi(Serramenti).Compenso in the next step, from
                                        ' the area rate.
                                        vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, costomite * fattore, _
                                                                 sost.CostoIntervento.IVA * fattore, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                                 costomiteDich * fattore, _
                                                                 0)
                                    End If

                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += Massimale_KmqFinestre * superficeFinestra

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, _
                                    Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO


                                    ' Parete and cassonetto substitutions are looked up as opaque
                                    ' structures; if none is found, this substitution adds nothing
                                    ' to the unit.
                                    Dim strutt As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaOpaca(id)
                                    If Not strutt Is Nothing Then

                                        'considero le sole superfici verso esterno
                                        If strutt.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA OrElse _
                                            strutt.versoEnum = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO Then
                                            ' Structures facing a space inside the zone or a
                                            ' heated neighbouring building are excluded. Continue
                                            ' For moves on to the next substitution, so this unit
                                            ' gets neither cost nor fee from it.
                                            Continue For
                                        End If

                                        ' The unit's part of the opaque area is capped at the
                                        ' total Area, then used as in the window case, with the
                                        ' Strutture category and the opaque rate.
                                        Dim superficieopaca As Single = dammiSuperficieOpaca(id, collezionezone, unitaimmobiliare.GUID)
                                        If superficieopaca > sost.Area Then
                                            superficieopaca = sost.Area
                                        End If

                                        'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                                        'destinata ad essere sostituita su tutto l'edificio:
                                        'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                        Dim fattore As Single
                                        If sost.Area > 0 Then
                                            fattore = superficieopaca / sost.Area
                                            vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costomite * fattore, _
                                                                 sost.CostoIntervento.IVA * fattore, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                                 costomiteDich * fattore, _
                                                                 0)
                                        End If
                                        ' The fee grows by rate times unit area; for example, 5
                                        ' per m² over 12 m² adds 60.
                                        vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += Massimale_KmqStrutture * superficieopaca

                                        'alleo
                                        strutt = Nothing

                                    End If

                                'end pareti

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

                                    ' E_PONTE follows the parete path, but the record comes from
                                    ' RecuperaStrutturaPonte and the area from dammiSuperficie
                                    ' with the PONTE type.
                                    Dim strutt As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaPonte(id)
                                    If Not strutt Is Nothing Then

                                        'considero le sole superfici verso esterno
                                        If strutt.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA OrElse _
                                            strutt.versoEnum = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO Then
                                            Continue For
                                        End If

                                        Dim superficieopaca As Single = dammiSuperficie(id, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, collezionezone, unitaimmobiliare.GUID)
                                        If superficieopaca > sost.Area Then
                                            superficieopaca = sost.Area
                                        End If

                                        'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                                        'destinata ad essere sostituita su tutto l'edificio:
                                        'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                        Dim fattore As Single
                                        If sost.Area > 0 Then
                                            fattore = superficieopaca / sost.Area
                                            vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costomite * fattore, _
                                                                 sost.CostoIntervento.IVA * fattore, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                                 costomiteDich * fattore, _
                                                                 0)
                                        End If
                                        vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += Massimale_KmqStrutture * superficieopaca

                                        'alleo
                                        strutt = Nothing

                                    End If


                                ' Copertura, pavimento and soffitto skip the orientation check and
                                ' go straight to the unit's opaque area.
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, _
                                Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                                    Dim superficieopaca As Single = dammiSuperficieOpaca(id, collezionezone, unitaimmobiliare.GUID)
                                    If superficieopaca > sost.Area Then
                                        superficieopaca = sost.Area
                                    End If

                                    'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                                    'destinata ad essere sostituita su tutto l'edificio:
                                    'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                    Dim fattore As Single
                                    If sost.Area > 0 Then
                                        fattore = superficieopaca / sost.Area
                                        vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costomite * fattore, _
                                                             sost.CostoIntervento.IVA * fattore, _
                                                             sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                             costomiteDich * fattore, _
                                                             0)
                                    End If

                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += Massimale_KmqStrutture * superficieopaca

                                ' Doors have their own area lookup but go to the Serramenti
                                ' category at the window rate, matching the first pass, where door
                                ' area and cost joined the window totals.
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                    Dim superficieporta As Single = dammiSuperficiePorta(id, collezionezone, unitaimmobiliare.GUID)
                                    If superficieporta > sost.Area Then
                                        superficieporta = sost.Area
                                    End If

                                    'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                                    'destinata ad essere sostituita su tutto l'edificio:
                                    'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                    Dim fattore As Single
                                    If sost.Area > 0 Then
                                        fattore = superficieporta / sost.Area
                                        vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, costomite * fattore, _
                                                             sost.CostoIntervento.IVA * fattore, _
                                                             sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                             costomiteDich * fattore, _
                                                             0)
                                    End If
                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso += Massimale_KmqFinestre * superficieporta

                                'end porte

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                    ' Structures towards the ground use dammiSuperficie with
                                    ' STRU_VS_TERRENO and fall under Strutture at the opaque rate.
                                    Dim superficietrovstoter As Single = dammiSuperficie(id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, collezionezone, unitaimmobiliare.GUID)
                                    If superficietrovstoter > sost.Area Then
                                        superficietrovstoter = sost.Area
                                    End If

                                    'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                                    'destinata ad essere sostituita su tutto l'edificio:
                                    'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                                    Dim fattore As Single
                                    If sost.Area > 0 Then
                                        fattore = superficietrovstoter / sost.Area
                                        vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costomite * fattore, _
                                                             sost.CostoIntervento.IVA * fattore, _
                                                             sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                             costomiteDich * fattore, _
                                                             0)
                                    End If
                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += Massimale_KmqStrutture * superficietrovstoter

                            End Select

                            'Pellicole, schermature e chiusure
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE, _
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, _
                        Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE


                            ' Nothing means all of the unit's windows; a list, even an empty one,
                            ' restricts the area to the listed window ids.
                            Dim ListaFinestreDaCostoIntervento As List(Of Integer) = Nothing

                            ' A list is built only when the extent is Selezione and names at least
                            ' one window. Window names that RecuperaStrutturaFinestra cannot
                            ' resolve are dropped, so if none resolve, the list is empty and the
                            ' unit's area stays 0.
                            If sost.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Selezione AndAlso _
                            sost.Estensione.Count > 0 Then

                                ListaFinestreDaCostoIntervento = New List(Of Integer)

                                For Each finestra As String In sost.Estensione
                                    Dim struttFinestra As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaFinestra(finestra)
                                    If Not struttFinestra Is Nothing Then
                                        Call ListaFinestreDaCostoIntervento.Add(CInt(struttFinestra.id))
                                    End If
                                Next

                            End If

                            'ciclo la sua superficie, girando tutte le varie parti del progetto
                            Dim superficieporta As Single = 0

                            'Se non c'è richiesta di un intervento su una finestra specifica, è su tutte le finestre
                            If ListaFinestreDaCostoIntervento Is Nothing Then
                                ' Overload without an id: all window area in this unit.
                                superficieporta = dammiSuperficie(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, collezionezone, unitaimmobiliare.GUID)
                            Else
                                ' Sum of the selected windows' area within this unit.
                                For Each idfinexD As Integer In ListaFinestreDaCostoIntervento
                                    superficieporta += dammiSuperficie(idfinexD, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, _
                                                                   collezionezone, unitaimmobiliare.GUID)
                                Next
                            End If

                            ' Cerco la superficie tra quella degli infissi

                            If superficieporta > sost.Area Then
                                ' Capped at Area, as for structures, so the factor below stays at
                                ' most 1.
                                superficieporta = sost.Area
                            End If

                            'rapporto l'area della struttura che andrà coibentata con la quantità totale di opache
                            'destinata ad essere sostituita su tutto l'edificio:
                            'così facendo sommo un numero da 0 a 1 che mi indica un fattore percentuale
                            Dim fattore As Single
                            If sost.Area > 0 Then
                                fattore = superficieporta / sost.Area
                                ' Costs go to the Schermature category with a zero fee argument;
                                ' the fee comes from the screen rate in the next step.
                                vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Schermature, costomite * fattore, _
                                                     sost.CostoIntervento.IVA * fattore, _
                                                     sost.CostoIntervento.CostoNonMiTE * fattore, _
                                                     costomiteDich * fattore, _
                                                     0)                      'qui non voglio niente
                            End If
                            ' Example: 20 per m² over 4 m² of the unit's windows adds 80.
                            vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Schermature).Compenso += Massimale_KmqSchermature * superficieporta


                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                            ' Unlike the first pass, a plant that is not found is checked for
                            ' here, and the substitution then adds nothing to the unit.
                            Dim cf = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                            ' The three Exit Select checks mirror the first pass, so only plants
                            ' whose cost fed Massimale_KmqGeneratore receive a share of it; Exit
                            ' Select ends this substitution's handling for the unit.
                            If Not cf Is Nothing Then

                                'skippo nel caso di centrale termica che sia: solo C
                                If cf.Serve_SoloC Then Exit Select
                                'skippo nel caso di centrale termica che sia: solo W e che non sostituisca uno scaldaacqua a PdC
                                If cf.Serve_SoloW AndAlso Not cf.SostituisceScaldaacquaconPDC Then Exit Select
                                'skippo nel caso di centrale termica che sia: solo H: va fatto un ragionamento a parte
                                If cf.Teleriscaldamento(True) AndAlso Not scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then Exit Select

                                'la centrale termica serve l'unita immobiliare?
                                If cf.ServeUI(unitaimmobiliare.GUID, collezionezone) Then
                                    ' For a plant serving the unit, the factor comes from
                                    ' dammiRipartizioneCentrale using the SI/NSI split gathered at
                                    ' the start. It replaces the area factor held in
                                    ' fattoreRipartizioneUI.
                                    fattoreRipartizioneUI = dammiRipartizioneCentrale(cf, unitaimmobiliare, collezionezone, RipartizioneSI_NSI, False)

                                    ' The fee cap in the last argument is the unit's part of this
                                    ' substitution's share, Massimale_KmqGeneratore times CostoOutput
                                    ' times the unit factor.
                                    vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costomite * fattoreRipartizioneUI, _
                                                                     sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                                                     sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                                                     costomiteDich * fattoreRipartizioneUI, _
                                                                     Massimale_KmqGeneratore * sost.CostoOutput * fattoreRipartizioneUI)
                                End If

                            End If

                        ' Valves and metering go into the Generatore category, split by area. For
                        ' example, rate 0.05, CostoOutput 10000 and factor 0.2 give a fee cap of
                        ' 100.
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE,
                            Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE

                            ' Recomputed rather than read from fattoreRipartizioneUI, which an
                            ' earlier generator or solar branch for this unit may have changed.
                            Dim fattoreRipartizioneParziale As Single = unitaimmobiliare.Superficie_2013 / metriQuadriEdificioRiscaldato

                            vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costomite * fattoreRipartizioneParziale, _
                                                             sost.CostoIntervento.IVA * fattoreRipartizioneParziale, _
                                                             sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneParziale, _
                                                             costomiteDich * fattoreRipartizioneParziale, _
                                                             Massimale_KmqGeneratore * sost.CostoOutput * fattoreRipartizioneParziale)

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                            ' Same condition as the first pass, so the pump's cost gets a fee only
                            ' when it was counted in the pool.
                            If Not String.IsNullOrEmpty(sost.GUIDSI_H_DaSostituire) Then
                                Dim fattoreRipartizioneParziale As Single = unitaimmobiliare.Superficie_2013 / metriQuadriEdificioRiscaldato

                                vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costomite * fattoreRipartizioneParziale, _
                                                                 sost.CostoIntervento.IVA * fattoreRipartizioneParziale, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneParziale, _
                                                                 costomiteDich * fattoreRipartizioneParziale, _
                                                                 Massimale_KmqGeneratore * sost.CostoOutput * fattoreRipartizioneParziale)

                            End If


                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                            ' A UTA counts only with Serve_H, as in the first pass, and is split
                            ' by area into Generatore.
                            Dim uta = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleNuova)

                            If uta.Serve_H Then
                                Dim fattoreRipartizioneParziale As Single = unitaimmobiliare.Superficie_2013 / metriQuadriEdificioRiscaldato

                                vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costomite * fattoreRipartizioneParziale, _
                                                                 sost.CostoIntervento.IVA * fattoreRipartizioneParziale, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneParziale, _
                                                                 costomiteDich * fattoreRipartizioneParziale, _
                                                                 Massimale_KmqGeneratore * sost.CostoOutput * fattoreRipartizioneParziale)

                            End If

                        ' One substitution can carry both a solar thermal and a photovoltaic part;
                        ' each part is checked independently.
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO

                            'solare o fotovoltaico
                            If sost.isSolareTermico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then

                                ' Solar thermal: the share comes from dammiRipartizioneSolare if
                                ' the system serves the unit. The fee argument is 0, and no
                                ' SpesaMassima is added here.
                                Dim proprietaST As cl_SolareTermico = ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico)

                                'il solare serve l'unita immobiliare?
                                If proprietaST.ServeUI(unitaimmobiliare, collezionezone) Then
                                    fattoreRipartizioneUI = dammiRipartizioneSolare(proprietaST, unitaimmobiliare, collezionezone, RipartizioneSI_NSI, False)

                                    vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, costomite * fattoreRipartizioneUI, _
                                                                     sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                                                     sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                                                     costomiteDich * fattoreRipartizioneUI, _
                                                                     0)


                                End If


                            End If

                            ' Controllo se è presente nella sostituzione la sostituzione della batteria di accumulo
                            If sost.isSolareFotovoltaico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareFoto) Then

                                ' Photovoltaic systems are charged per unit only when ServeSoloUI
                                ' says they serve just this unit, and the GUID is recorded so the
                                ' building-level pass skips them. Systems serving several units
                                ' are left to that pass.
                                Dim proprietaFT As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(sost.GUIDSolareFoto)

                                If proprietaFT.ServeSoloUI(unitaimmobiliare.GUID) Then
                                    idsolarefotosba.Add(sost.GUIDSolareFoto)

                                    ' Storage cost is CostoElemento times NumeroBatterie; the rest
                                    ' of the MiTE cost is the photovoltaic part. Example:
                                    ' costomite 20000, CostoElemento 3000 and 2 batteries give
                                    ' 6000 for storage (factor 0.3) and 14000 for PV (factor 0.7).
                                    ' IVA, the non-MiTE cost and costomiteDich are split by the
                                    ' same factors.
                                    Dim costomiteBatt As Single = sost.CostoIntervento.CostoElemento * sost.NumeroBatterie

                                    fattoreRipartizioneUI = costomiteBatt / costomite
                                    ' The storage and PV MiTE costs are passed as absolute
                                    ' amounts, not scaled. Their fee caps use the full rate times
                                    ' the system's PnpBatt or Pnph, since the whole system belongs
                                    ' to this unit.
                                    vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, costomiteBatt, _
                                        sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                        sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                        costomiteDich * fattoreRipartizioneUI, _
                                        Massimale_KmqBatterie * proprietaFT.out.PnpBatt)

                                    ' SpesaMassima is raised by the limit that
                                    ' ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie
                                    ' computes from the input data and PnpBatt; the PV step below
                                    ' does the same with Pnph.
                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, proprietaFT.out.PnpBatt)

                                    fattoreRipartizioneUI = (costomite - costomiteBatt) / costomite


                                    vmsUI.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, costomite - costomiteBatt, _
                                        sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                        sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                        costomiteDich * fattoreRipartizioneUI, _
                                        Massimale_KmqFotovoltaico * proprietaFT.out.Pnph)

                                    vmsUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, proprietaFT.out.Pnph)


                                End If


                            End If


                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                            'niente serre per i superbonus
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING, Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                            'niente relamping e scheduling
                    End Select



                Next

                ' Only drops the local reference before the next unit.
                vmsUI = Nothing

            Next

            'Pagato il costo una volta sola, allora tolgo il valore dall'input

            If scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO) Then
                ' Third pass, run only when the scenario has a solar or photovoltaic substitution:
                ' photovoltaic systems that no single unit claimed are booked in
                ' vms.MassimaliEdificio.
                For Each sost As Sostituzione In scenario.Sostituzioni
                    Dim costomite As Single = sost.CostoIntervento.CostoMiTE


                    Dim costomiteDich As Single = 0
                    ' Same MiTE cost lookup as the per-unit pass, so the storage/PV split starts
                    ' from the same costomite.
                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, sost.GUID, costomite, costomiteDich)

                    'Ripartizione del costo per UI, servirà poi a valutare le cose a livello di UI
                    Dim fattoreRipartizioneUI As Single = 0


                    Select Case sost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO

                            'solare o fotovoltaico
                            If sost.isSolareFotovoltaico AndAlso Not idsolarefotosba.Contains(sost.GUIDSolareFoto) Then


                                ' Reached for photovoltaic substitutions whose GUIDSolareFoto is
                                ' not in idsolarefotosba, i.e. systems that no unit claimed
                                ' through ServeSoloUI.
                                Dim proprietaFT As cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(sost.GUIDSolareFoto)


                                Dim costomiteBatt As Single = sost.CostoIntervento.CostoElemento * sost.NumeroBatterie

                                ' The split and fee formulas repeat the per-unit ones without any
                                ' unit factor. The whole storage and PV cost, their full fee caps
                                ' and their spending limits land in the building-level entry.
                                fattoreRipartizioneUI = costomiteBatt / costomite
                                vms.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, costomiteBatt, _
                                    sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                    sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                    costomiteDich * fattoreRipartizioneUI, _
                                    Massimale_KmqBatterie * proprietaFT.out.PnpBatt)

                                vms.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, proprietaFT.out.PnpBatt)

                                fattoreRipartizioneUI = (costomite - costomiteBatt) / costomite
                                vms.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, costomite - costomiteBatt, _
                                                                 sost.CostoIntervento.IVA * fattoreRipartizioneUI, _
                                                                 sost.CostoIntervento.CostoNonMiTE * fattoreRipartizioneUI, _
                                                                 costomiteDich * fattoreRipartizioneUI, _
                                                                 Massimale_KmqFotovoltaico * proprietaFT.out.Pnph)


                                vms.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, proprietaFT.out.Pnph)


                            End If

                    End Select

                Next

            End If

            ' Returned without Calcola; each public function applies it with the bonus type it
            ' needs.
            Return vms

        End Function

    End Module

End Namespace
