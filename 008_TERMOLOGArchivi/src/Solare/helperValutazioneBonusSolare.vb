' Works out, for a photovoltaic scenario, whether each tax deduction (Bonus Casa and four
' Superbonus rates) can be claimed and how much it is worth, and writes one AccessoDetrazione per
' bonus into the scenario's output. ValutaBonus first calls InitVariabili, which turns the
' clSolarePhv object and its wizard answers into the integer flags A to F and the amounts c2 to
' c9, all held as class fields. Every Valuta_* function then reads only those fields. The four
' Superbonus variants share Valuta_SUPERBONUS and differ only in the percentage of their bonus
' type. Valuta_SUPERBONUS rescales c2 in place, so it restores c2 before returning and the next
' variant starts from the same spending.
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Archivi.Certificazione

Namespace Solare
''' <summary>
''' All inputs live in the shared fields below and are rewritten on each ValutaBonus call, so two
''' evaluations running at the same time on one instance would overwrite each other's inputs.
''' </summary>
Public Class helperValutazioneBonusSolare

''' <summary>
''' Only InitVariabili writes the fields from A to c9, and only the Valuta_* functions read them.
''' When a Select in InitVariabili matches no case, the field keeps the value from an earlier call,
''' or 0 on a new instance.
''' </summary>
Dim A As Integer          ' 1 = villetta - 2 = condominio - 3 = altro
Dim B As Integer          ' 0 se non è irpef , altrimenti 1
Dim C As Integer          ' idoneità a IRPEF per bonus in condominio residenziale 0 o 1
Dim D As Integer          ' tipologia impianto 1 = Grid Connected 2 = Storage 3 = Stand Alone
Dim E As Integer          ' Bonus per interventi trainanti SISMA BONUS A/M/B 1 , altrimenti 0 
Dim F As Integer          ' bonus per interventi trainanti ECO BONUS 1 , altrimenti 0
'======================================
Dim c2 As Double          ' Valore Bonus in euro
''' <summary>
''' InitVariabili forces this to 1 for a villetta. It multiplies the 96000 euro Bonus Casa ceiling.
''' </summary>
Dim c3 As Double          ' Numero unità immobiliari
''' <summary>
''' Computed as panel efficiency times total collecting area. In the Superbonus the value is capped
''' at 20 for the ceiling and for the proportional cut of c2.
''' </summary>
Dim c4 As Double          ' Potenza in kWp
''' <summary>
''' Added to the spending counted for Bonus Casa only when D = 2. Valuta_SUPERBONUS always adds it
''' to SpesaDetraibile.
''' </summary>
Dim c5 As Double          ' Spesa sostenuta installazione batterie euro
''' <summary>
''' Multiplied by 1000 to give the battery spending ceiling in euro. It stays 0 when there is no
''' storage.
''' </summary>
Dim c6 As Double          ' Capacita_max_batterie in kwh
''' <summary>
''' Becomes 1 for demolition choices 0 to 2, 2 for choices 3 and 4, and 0 for any other value. The
''' Superbonus uses 1600 euro per kWp only when c9 = 1, and 2400 for every other value, 0 included.
''' </summary>
Dim c9 As Integer         ' Importante per valutare se Demolizione e ricostruzione è avvenuta con aumento di cubatura o è senza staticizzazione

#Region "funzioni pubbliche"

    ''' <summary>
    ''' Fills the scenario's AccessoDetrazioni table, one entry per E_TIPO_BONUS key. Each Valuta_*
    ''' call returns a new object, so a later call never changes an earlier entry.
    ''' </summary>
    Sub ValutaBonus(scenario As Scenario, solarePhv As clSolarePhv)
        ' If a call raises an error, execution resumes at the next line: that bonus's entry is not
        ' assigned, and the remaining bonuses are still evaluated.
        On Error Resume Next

        ' Must run before any Valuta_* call, because those functions read only the fields set
        ' here.
        InitVariabili(solarePhv)

        With scenario.ValutazioneDetrazioni.DatiOutput
            .AccessoDetrazioni(E_TIPO_BONUS.BONUSCASA) = Valuta_BONUSCASA()                        ' Analizza la possibilita' per il BONUS CASA 2019
            .AccessoDetrazioni(E_TIPO_BONUS.SUPERBONUS) = Valuta_SUPERBONUS_110()                  ' Analizza la possibilita' per il SUPERBONUS 110% - DL 34/2020
            .AccessoDetrazioni(E_TIPO_BONUS.SUPERBONUS_90) = Valuta_SUPERBONUS_90()                ' analizza la possibilita per il SUPERBONUS 90% -  2021
            .AccessoDetrazioni(E_TIPO_BONUS.SUPERBONUS_70) = Valuta_SUPERBONUS_70()                ' analizza la possibilita per il SUPERBONUS 70% -  2022
            .AccessoDetrazioni(E_TIPO_BONUS.SUPERBONUS_65) = Valuta_SUPERBONUS_65()                ' analizza la possibilita per il SUPERBONUS 65% -  2023
        End With
    End Sub

#End Region
    
#Region "Funzioni private"

    ''' <summary>
    ''' Copies the inputs into the fields. With On Error Resume Next, a failing property read leaves
    ''' its field unchanged and the rest are still assigned.
    ''' </summary>
    Private Sub InitVariabili(solarePhv As clSolarePhv)
        On Error Resume Next

        Select Case solarePhv.TipoEdificio
            Case clWizardPhv.ETIPOEDIFICIO.Villetta
                A = 1
            Case clWizardPhv.ETIPOEDIFICIO.Condominio
                A = 2
            Case clWizardPhv.ETIPOEDIFICIO.Altro
                A = 3
        End Select

        ' The wizard booleans become 0 or 1 so that the Valuta_* conditions can test plain
        ' integers.
        B = IIf(solarePhv.wizard.Bonus_Irpef, 1, 0)

        C = IIf(solarePhv.wizard.Bonus_ImpiantoInCondominioResidenziale, 1, 0)

        Select Case solarePhv.TipoImpianto
            Case clSolarePhv.E_TIPO_IMPIANTO.GridConnected
                D = 1
            Case clSolarePhv.E_TIPO_IMPIANTO.Storage
                D = 2
            Case clSolarePhv.E_TIPO_IMPIANTO.StandAlone
                D = 3
        End Select

        E = IIf(solarePhv.wizard.Bonus_InterventiTrainanti_SismaBonus, 1, 0)
        F = IIf(solarePhv.wizard.Bonus_InterventiTrainanti_EcoBonus, 1, 0)

        c2 = solarePhv.wizard.Bonus_Importo
        c3 = solarePhv.wizard.Edificio_NumeroUnita
        ' For a villetta the wizard's unit count is ignored, which keeps the Bonus Casa ceiling at
        ' a single 96000.
        If solarePhv.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Villetta Then c3 = 1
        ' For example, an efficiency of 0.2 over 50 of area gives c4 = 10.
        c4 = solarePhv.dblEffPannello * solarePhv.AreaTotaleCaptazione
        c5 = solarePhv.wizard.Bonus_Importo_Batterie
        c6 = 0
        ' Without an Accumulo object the capacity is 0, and so is the battery ceiling in the
        ' Superbonus.
        If (Not solarePhv.Accumulo Is Nothing) Then c6 = solarePhv.Accumulo.Capacita

        c9 = 0
        ' Choices 0, 1 and 2 collapse to 1, and choices 3 and 4 collapse to 2. Only the 1-or-not
        ' distinction matters downstream.
        Select Case solarePhv.wizard.Bonus_Demolizione
            Case 0
                c9 = 1
            Case 1
                c9 = 1
            Case 2
                c9 = 1
            Case 3
                c9 = 2
            Case 4
                c9 = 2
        End Select
    End Sub

    ''' <summary>
    ''' Bonus Casa is granted to any IRPEF beneficiary, whatever the building or plant type. The
    ''' deduction is half of the spending, capped at 96000 euro per unit.
    ''' </summary>
    Private Function Valuta_BONUSCASA() As AccessoDetrazione
        On Error Resume Next

        Dim ad = New AccessoDetrazione(E_TIPO_BONUS.BONUSCASA)

        ad.Accessibile = True
        ad.Detrazione = 0
        ad.DetrazioneMassima = 0
        ad.SpesaMassima = 0
        Dim spesa As Double = c2
        ' With storage, the battery cost joins the panel spending, so both count toward the one
        ' ceiling.
        If D = 2 Then spesa += c5

        ' When the beneficiary is not IRPEF, the ceilings stay 0 and the note gives the reason.
        ' The later note-building block is skipped because Accessibile is False.
        If B = 0 Then
            ad.Accessibile = False
            ad.Note = "Il beneficiario non è un soggetto IRPEF ammesso alla detrazione Bonus Casa"
        Else
            ' Example: a condominium with 4 units and 300000 euro spent has a ceiling of 384000,
            ' so the deduction is 150000. A villetta spending 120000 is capped at 96000, so its
            ' deduction is 48000.
            ad.SpesaMassima = 96000 * c3
            ad.DetrazioneMassima = IIf(spesa < ad.SpesaMassima, spesa, ad.SpesaMassima) * 0.5
        End If
        ' Records the whole spending, even the part above the ceiling. The note compares this
        ' figure with SpesaMassima.
        ad.SpesaDetraibile = spesa

        ' No separate battery amount exists here, so the deduction equals the capped half.
        ad.Detrazione = ad.DetrazioneMassima

        If ad.Accessibile Then
            With ad
                ' Chooses the wording for whether the spending reaches the ceiling or stays inside
                ' it. Equality counts as reaching it.
                Dim SeiInferiore = IIf(.SpesaDetraibile >= .SpesaMassima, "superiore all’", "contenuto nell’")
                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal Bonus Casa.<br/>" & _
                "Il costo dell’intervento è pari a <b>€ {5}</b> di cui <b>€ {1}</b> detraibili ed è {2}ammontare complessivo massimo di spesa " & _
                "ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.",
                .Bonus.Percentuale, Math.Round(.Detrazione, 2).ToString("N2"), SeiInferiore, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"), Math.Round(ad.SpesaDetraibile, 2).ToString("N2"))
                If .SpesaMassimaBatteria > 0 AndAlso c5 > 0 Then .Note &= String.Format("<br/>Il costo per l'installazione delle batterie di accumulo fotovoltaico è di <b>€ {0}</b> per un tetto massimo di <b>€ {1}</b>", c5.ToString("N2"), .SpesaMassimaBatteria.ToString("N2"))

                ' Added only when the spending is below the ceiling, to show the remaining room
                ' for further work.
                If .SpesaDetraibile < .SpesaMassima Then .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.",
                                                                            Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
            End With
        End If
        Return ad
    End Function


    ''' <summary>
    ''' These four wrappers pass only the bonus type. The percentage comes from that type inside
    ''' Valuta_SUPERBONUS.
    ''' </summary>
    Private Function Valuta_SUPERBONUS_110() As AccessoDetrazione
        Return Valuta_SUPERBONUS(E_TIPO_BONUS.SUPERBONUS)
    End Function
    Private Function Valuta_SUPERBONUS_90() As AccessoDetrazione
        Return Valuta_SUPERBONUS(E_TIPO_BONUS.SUPERBONUS_90)
    End Function
    Private Function Valuta_SUPERBONUS_70() As AccessoDetrazione
        Return Valuta_SUPERBONUS(E_TIPO_BONUS.SUPERBONUS_70)
    End Function
    Private Function Valuta_SUPERBONUS_65() As AccessoDetrazione
        Return Valuta_SUPERBONUS(E_TIPO_BONUS.SUPERBONUS_65)
    End Function

    ''' <summary>
    ''' Picks a branch from the building (A), the beneficiary flags (B, C), the plant type (D) and
    ''' the driving works (E, F). Panel spending is capped at a per-kWp ceiling, and battery
    ''' spending at 1000 euro per kWh. The bonus percentage is applied after both caps. A
    ''' combination that matches no branch stays Accessibile with zero ceilings.
    ''' </summary>
    Private Function Valuta_SUPERBONUS(bonus As E_TIPO_BONUS) As AccessoDetrazione
        On Error Resume Next

        Dim ad = New AccessoDetrazione(bonus)
        ' Saved because the branches rescale the shared c2 field. It is restored at the end, so
        ' the four variants do not compound the cut.
        Dim c2Iniziale As Double = c2

        ' For example, a Percentuale of 110 gives 1.1, and 65 gives 0.65.
        Dim kmult As Single = ad.Bonus.Percentuale / 100

        ad.Accessibile = True
        ad.Detrazione = 0
        ad.DetrazioneMassima = 0
        ad.SpesaMassima = 0

        Select Case A

            Case 1          ' VILLETTA

                ' A villetta needs an IRPEF beneficiary. C is not consulted on this path.
                If B = 0 Then
                    ad.Accessibile = False
                    ad.Note = "Il beneficiario non è un soggetto IRPEF ammesso alla detrazione Superbonus"
                Else
                    ad.Accessibile = True

                    ' This branch has no separate 48000 cap. Because c4 is capped at 20, the
                    ' ceiling can reach at most 2400 × 20 = 48000, so the cap used in the other
                    ' branches never changes the result.
                    If B = 1 And D = 1 And E = 1 And F = 1 Then                                 ' irpef GRID-CONNECTED + Sismab + Eco
                        ' Example: with c9 = 1 and 12 kWp the ceiling is 1600 × 12 = 19200. With
                        ' c9 = 2 and 30 kWp it is 2400 × 20 = 48000.
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ' Above 20 kWp only the share of spending for 20 kWp counts. For example,
                        ' 50000 euro at 25 kWp becomes 50000 × 20/25 = 40000.
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 2 And E = 1 And F = 1 Then                              ' idoneo IRPEF e impianto FV in STORAGE e SisMaB + EcoB 
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ' Example: a 10 kWh battery gives a ceiling of 10000. If c5 = 12000, the
                        ' battery amount is 10000. If c5 = 6000, it is 6000. Any c5 above 48000
                        ' gives 48000, whatever the ceiling.
                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 1 And D = 3 Then                                                 ' idoneo IRPEF e impianto FV STANDALONE 
                        ad.Accessibile = False
                        ad.Note = "L'impianto fotovoltaico non è connesso alla rete elettrica naevlarix. " &
                                  "L'accesso al Superbonus è consentito dal comma 5 Art. 119 Legge 77/2020 solo per impianti connessi alla rete"

                    ElseIf B = 1 And D = 1 And E = 0 And F = 1 Then                              ' Idoneo IRPEF e impianto GRID-CONNECTED ma senza Sismab ++ ECOB
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 1 And E = 0 And F = 0 Then                              ' Idoneo Irpef ma impianto GRID-CONNECTED senza ECOBONSU NE SISMABONUS
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"

                    ElseIf B = 1 And D = 1 And E = 1 And F = 0 Then                              ' Idoneo Irpef e FV Grid-connected con SisMaB ma senza EcoBonus
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 2 And E = 0 And F = 1 Then                              ' Idoneo Irpef Impianto FV in Storage Con eco ma senza SisMaB
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 1 And D = 2 And E = 0 And F = 0 Then                              ' Idoneo Irpef Impianto FV in Storage Senza eco e senza sisma BONUS
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"

                    ElseIf B = 1 And D = 2 And E = 1 And F = 0 Then                              ' impianto FV in Storage Con SisMaB ma senza Eco
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    End If
                End If

            ' The "altro" building type (A = 3) takes the same rules as a condominium.
            Case 2, 3      ' CONDOMINIO

                ad.Accessibile = True
                ' Here either an IRPEF beneficiary or eligibility through a residential
                ' condominium is enough. Only when both flags are 0 is access refused.
                If B = 0 And C = 0 Then
                    ad.Accessibile = False
                    ad.Note = "Il beneficiario non è un soggetto IRPEF ammesso alla detrazione Superbonus"
                Else

                    ' These branches cover a non-IRPEF beneficiary who is eligible through the
                    ' condominium (B = 0, C = 1). They mirror the IRPEF branches further down case
                    ' by case.
                    If B = 0 And C = 1 And D = 1 And E = 1 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 0 And C = 1 And D = 2 And E = 1 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 0 And C = 1 And D = 3 Then
                        ad.Accessibile = False
                        ad.Note = "L'impianto fotovoltaico non è connesso alla rete elettrica naevlarix. L'accesso al Superbonus è consentito dal comma 5 Art. 119 Legge 77/2020 solo per impianti connessi alla rete"

                    ElseIf B = 0 And C = 1 And D = 1 And E = 0 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 0 And C = 1 And D = 1 And E = 0 And F = 0 Then 'GRID
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"

                    ElseIf B = 0 And C = 1 And D = 1 And E = 1 And F = 0 Then 'GRID
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 0 And C = 1 And D = 2 And E = 0 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 0 And C = 1 And D = 2 And E = 0 And F = 0 Then
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"


                    ElseIf B = 0 And C = 1 And D = 2 And E = 1 And F = 0 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 1 And D = 1 And E = 1 And F = 1 Then ' TUTTI
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 2 And E = 1 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 1 And D = 3 Then
                        ad.Accessibile = False
                        ad.Note = "L'impianto fotovoltaico non è connesso alla rete elettrica naevlarix. L'accesso al Superbonus è consentito dal comma 5 Art. 119 Legge 77/2020 solo per impianti connessi alla rete"

                    ElseIf B = 1 And D = 1 And E = 0 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 1 And E = 0 And F = 0 Then 'GRID
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"

                    ElseIf B = 1 And D = 1 And E = 1 And F = 0 Then 'GRID
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                    ElseIf B = 1 And D = 2 And E = 0 And F = 1 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    ElseIf B = 1 And D = 2 And E = 0 And F = 0 Then
                        ad.Accessibile = False
                        ad.Note = "Non sono presenti interventi trainanti di SuperEcobonus o SuperSismabonus"

                    ElseIf B = 1 And D = 2 And E = 1 And F = 0 Then
                        ad.SpesaMassima = IIf(c9 = 1, 1600, 2400) * IIf(c4 > 20, 20, c4)
                        ad.SpesaMassima = IIf(ad.SpesaMassima > 48000, 48000, ad.SpesaMassima)
                        If c4 > 20 Then c2 *= (20 / c4)
                        ad.DetrazioneMassima = IIf(c2 > ad.SpesaMassima, ad.SpesaMassima, c2)

                        ad.SpesaMassimaBatteria = 1000 * c6
                        ad.DetrazioneMassimaBatteria = IIf(c5 > 48000, 48000, IIf(c5 > ad.SpesaMassimaBatteria, ad.SpesaMassimaBatteria, c5))

                    End If

                End If

        End Select

        ' Uses the possibly rescaled c2, so above 20 kWp the reported spending excludes the cut
        ' share. The battery cost c5 is added in full, even when only part of it counts.
        ad.SpesaDetraibile = c2 + c5

        ' The percentage is applied to the capped amounts. For example, a capped 19200 at 110%
        ' gives 21120, and a 10000 battery amount gives 11000.
        ad.DetrazioneMassima *= kmult
        ad.DetrazioneMassimaBatteria *= kmult

        ' The total deduction is the panel part plus the battery part. Both have already been
        ' scaled by kmult.
        ad.Detrazione = ad.DetrazioneMassima + ad.DetrazioneMassimaBatteria

        ' The note is built only for accessible cases. A rejected case keeps the reason written in
        ' its branch.
        If ad.Accessibile Then
            With ad
                Dim SeiInferiore = IIf(.SpesaDetraibile >= .SpesaMassima, "superiore all’", "contenuto nell’")
                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal SuperBonus.<br/>Il costo dell’intervento è pari a <b>€ {5}</b> di cui <b>€ {1}</b> detraibili ed è {2}ammontare complessivo massimo di spesa ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.",
                                      .Bonus.Percentuale, Math.Round(.Detrazione, 2).ToString("N2"), SeiInferiore, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"), Math.Round(ad.SpesaDetraibile, 2).ToString("N2"))
                ' The battery sentence appears only when a battery ceiling was computed and some
                ' battery spending exists.
                If .SpesaMassimaBatteria > 0 AndAlso c5 > 0 Then .Note &= String.Format("<br/>Il costo per l'installazione delle batterie di accumulo fotovoltaico è di <b>€ {0}</b> per un tetto massimo di <b>€ {1}</b>", c5.ToString("N2"), .SpesaMassimaBatteria.ToString("N2"))

                If .SpesaDetraibile < .SpesaMassima Then .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.",
                                                                                Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
            End With
        End If

        ' This line also runs after an error under On Error Resume Next, so the next variant reads
        ' the original spending.
        c2 = c2Iniziale
        Return ad
    End Function

#End Region

End Class
End Namespace
