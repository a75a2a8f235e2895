' Computes the forecast split of a condominium's costs for heating, domestic hot water, cooling
' and ventilation, writing results onto the shared Contabilizzazione object, onto each Edificio
' and onto each Appartamento. Energy vectors are first converted into fuel consumption and cost,
' which gives a unit cost per unit of generator output for each service, while fixed costs are
' split among services by the k coefficients. Generator energy is then distributed to buildings,
' losses and involuntary fractions are derived per building, and theoretical voluntary use is
' assigned to apartments in proportion to their useful energy. Apartment costs are then priced by
' either unit costs or a voluntary-withdrawal percentage, and public units' costs are spread over
' the others by ownership thousandths; each stage reads totals from earlier ones, and On Error
' Resume Next silently skips any failing statement.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi.Contabilizzazione
Partial Public Class Condominio
    Implements System.Xml.Serialization.IXmlSerializable
    Implements ICloneable

#Region "really implementation"
    ''' <summary>Funzione per il calcolo delle spese previsionale</summary>
    Private Sub Calcolo_Previsionale_2018()
        'abilito gli errori
        On Error Resume Next
        'azzero i valori
        Contabilizzazione.VettoriEnergetici.Se_cli = 0
        Contabilizzazione.VettoriEnergetici.Se_acs = 0
        Contabilizzazione.VettoriEnergetici.Se_cle = 0
        Contabilizzazione.VettoriEnergetici.Se_ve = 0
        Contabilizzazione.VettoriEnergetici.ConsumoH = 0
        Contabilizzazione.VettoriEnergetici.ConsumoW = 0
        Contabilizzazione.VettoriEnergetici.ConsumoC = 0
        Contabilizzazione.VettoriEnergetici.ConsumoV = 0
        Contabilizzazione.VettoriEnergetici.Qve_cli = 0
        Contabilizzazione.VettoriEnergetici.Qve_acs = 0
        Contabilizzazione.VettoriEnergetici.Qve_cle = 0
        Contabilizzazione.VettoriEnergetici.Qve_v = 0
        ' Each vector's useful energy per service is divided by its calorific value to get fuel
        ' consumption, then multiplied by its unit price c_ve to get cost; the collection-level
        ' fields reset above then accumulate the sums over all vectors.
        For Each it As VettoreEnergetico In Contabilizzazione.VettoriEnergetici
            ' A zero calorific value is replaced by 1 on the vector itself, so the divisions below
            ' never divide by zero and the energy is taken as already expressed in consumption
            ' units.
            If it.PCI = 0 Then it.PCI = 1
            If it.ServizioH Then
                ' Example: Qve_cli 10000 with PCI 10 gives ConsumoH 1000, and with c_ve 0.8 the
                ' heating cost Se_cli becomes 800.
                it.ConsumoH = it.Qve_cli / it.PCI
                it.Se_cli = it.ConsumoH * it.c_ve
            End If
            If it.ServizioW Then
                it.ConsumoW = it.Qve_acs / it.PCI
                it.Se_acs = it.ConsumoW * it.c_ve
            End If
            If it.ServizioC Then
                it.ConsumoC = it.Qve_cle / it.PCI
                it.Se_cle = it.ConsumoC * it.c_ve
            End If
            If it.ServizioV Then
                it.ConsumoV = it.Qve_v / it.PCI
                it.Se_ve = it.ConsumoV * it.c_ve
            End If
            ' Energy totals are summed for every vector, whether or not it serves that service.
            Contabilizzazione.VettoriEnergetici.Qve_cli += it.Qve_cli
            Contabilizzazione.VettoriEnergetici.Qve_acs += it.Qve_acs
            Contabilizzazione.VettoriEnergetici.Qve_cle += it.Qve_cle
            Contabilizzazione.VettoriEnergetici.Qve_v += it.Qve_v
            Contabilizzazione.VettoriEnergetici.Se_cli += it.Se_cli
            Contabilizzazione.VettoriEnergetici.Se_acs += it.Se_acs
            Contabilizzazione.VettoriEnergetici.Se_cle += it.Se_cle
            Contabilizzazione.VettoriEnergetici.Se_ve += it.Se_ve
            Contabilizzazione.VettoriEnergetici.ConsumoH += it.ConsumoH
            Contabilizzazione.VettoriEnergetici.ConsumoW += it.ConsumoW
            Contabilizzazione.VettoriEnergetici.ConsumoC += it.ConsumoC
            Contabilizzazione.VettoriEnergetici.ConsumoV += it.ConsumoV
        Next
        ' The service costs are copied from the vector collection to Contabilizzazione so later
        ' code and callers can read them there.
        Contabilizzazione.Se_cli = Contabilizzazione.VettoriEnergetici.Se_cli
        Contabilizzazione.Se_acs = Contabilizzazione.VettoriEnergetici.Se_acs
        Contabilizzazione.Se_cle = Contabilizzazione.VettoriEnergetici.Se_cle
        Contabilizzazione.Se_ve = Contabilizzazione.VettoriEnergetici.Se_ve

        ' Generator output per service is used both as the divisor for unit costs and as the
        ' energy distributed to buildings further down.
        Dim Sh As Double = Contabilizzazione.Generatori.EnergiaServizioH
        Dim Sw As Double = Contabilizzazione.Generatori.EnergiaServizioW
        Dim Sc As Double = Contabilizzazione.Generatori.EnergiaServizioC
        Dim Sv As Double = Contabilizzazione.Generatori.EnergiaServizioV

        ' Unit costs are reset first so a service with no generator output ends with a cost of 0
        ' instead of a stale value.
        Contabilizzazione.VettoriEnergetici.c_cli = 0
        Contabilizzazione.VettoriEnergetici.c_acs = 0
        Contabilizzazione.VettoriEnergetici.c_cle = 0
        Contabilizzazione.VettoriEnergetici.c_ve = 0

        ' Unit cost is total fuel cost over generator output; e.g. Se_cli 12000 over Sh 100000
        ' gives c_cli 0.12 per unit of heat, later used to price both voluntary and involuntary
        ' energy.
        If Sh > 0 Then Contabilizzazione.VettoriEnergetici.c_cli = Contabilizzazione.VettoriEnergetici.Se_cli / Sh
        If Sw > 0 Then Contabilizzazione.VettoriEnergetici.c_acs = Contabilizzazione.VettoriEnergetici.Se_acs / Sw
        If Sc > 0 Then Contabilizzazione.VettoriEnergetici.c_cle = Contabilizzazione.VettoriEnergetici.Se_cle / Sc
        If Sv > 0 Then Contabilizzazione.VettoriEnergetici.c_ve = Contabilizzazione.VettoriEnergetici.Se_ve / Sv

        Contabilizzazione.c_cli = Contabilizzazione.VettoriEnergetici.c_cli
        Contabilizzazione.c_acs = Contabilizzazione.VettoriEnergetici.c_acs
        Contabilizzazione.c_cle = Contabilizzazione.VettoriEnergetici.c_cle
        Contabilizzazione.c_ve = Contabilizzazione.VettoriEnergetici.c_ve

        ' With automatic coefficients, each service's k is its share of the summed Qh of the
        ' enabled services; when the total is 0 the stored k values are left as they were.
        If Contabilizzazione.DatiGenerali.KAuto Then
            Dim Qh_tot As Double = 0
            If Contabilizzazione.DatiGenerali.ServizioH Then Qh_tot += Contabilizzazione.DatiGenerali.Qh_cli
            If Contabilizzazione.DatiGenerali.ServizioW Then Qh_tot += Contabilizzazione.DatiGenerali.Qh_acs
            If Contabilizzazione.DatiGenerali.ServizioC Then Qh_tot += Contabilizzazione.DatiGenerali.Qh_cle
            If Contabilizzazione.DatiGenerali.ServizioV Then Qh_tot += Contabilizzazione.DatiGenerali.Qh_v
            If Qh_tot > 0 Then
                ' Example: Qh_cli 80 and Qh_acs 20 with only heating and hot water enabled gives
                ' k_cli 0.8 and k_acs 0.2; a disabled service still gets its own Qh over this
                ' total, so its k is nonzero if its Qh is.
                Contabilizzazione.DatiGenerali.k_cli = Contabilizzazione.DatiGenerali.Qh_cli / Qh_tot
                Contabilizzazione.DatiGenerali.k_acs = Contabilizzazione.DatiGenerali.Qh_acs / Qh_tot
                Contabilizzazione.DatiGenerali.k_cle = Contabilizzazione.DatiGenerali.Qh_cle / Qh_tot
                Contabilizzazione.DatiGenerali.k_v = Contabilizzazione.DatiGenerali.Qh_v / Qh_tot
            End If
        End If

        Dim Sconsumi As Double, Scmh As Double, Scmw As Double, Scmc As Double, Scmv As Double, Ssh As Double, Ssw As Double, Ssc As Double, Ssv As Double
        ' The three fixed-cost items are pooled and split among services by the k coefficients,
        ' e.g. Sconsumi 5000 with k_cli 0.8 gives Scmh 4000.
        Sconsumi = Contabilizzazione.DatiGenerali.S_altre + Contabilizzazione.DatiGenerali.S_cr + Contabilizzazione.DatiGenerali.S_Cm
        Scmh = Sconsumi * Contabilizzazione.DatiGenerali.k_cli
        Scmw = Sconsumi * Contabilizzazione.DatiGenerali.k_acs
        Scmc = Sconsumi * Contabilizzazione.DatiGenerali.k_cle
        Scmv = Sconsumi * Contabilizzazione.DatiGenerali.k_v
        ' Ss per service is the fuel cost plus that service's share of the fixed costs; it is the
        ' total later split by the voluntary-withdrawal percentage.
        Ssh = Contabilizzazione.VettoriEnergetici.Se_cli + Scmh
        Ssw = Contabilizzazione.VettoriEnergetici.Se_acs + Scmw
        Ssc = Contabilizzazione.VettoriEnergetici.Se_cle + Scmc
        Ssv = Contabilizzazione.VettoriEnergetici.Se_ve + Scmv

        ' Each fixed-cost item is also stored separately per service, using the same k
        ' coefficients as the pooled split above.
        Contabilizzazione.Scm_cli = Contabilizzazione.DatiGenerali.k_cli * Contabilizzazione.DatiGenerali.S_Cm
        Contabilizzazione.Scm_acs = Contabilizzazione.DatiGenerali.k_acs * Contabilizzazione.DatiGenerali.S_Cm
        Contabilizzazione.Scm_cle = Contabilizzazione.DatiGenerali.k_cle * Contabilizzazione.DatiGenerali.S_Cm
        Contabilizzazione.Scm_ve = Contabilizzazione.DatiGenerali.k_v * Contabilizzazione.DatiGenerali.S_Cm
        Contabilizzazione.Scr_cli = Contabilizzazione.DatiGenerali.k_cli * Contabilizzazione.DatiGenerali.S_cr
        Contabilizzazione.Scr_acs = Contabilizzazione.DatiGenerali.k_acs * Contabilizzazione.DatiGenerali.S_cr
        Contabilizzazione.Scr_cle = Contabilizzazione.DatiGenerali.k_cle * Contabilizzazione.DatiGenerali.S_cr
        Contabilizzazione.Scr_ve = Contabilizzazione.DatiGenerali.k_v * Contabilizzazione.DatiGenerali.S_cr
        Contabilizzazione.Sce_cli = Contabilizzazione.DatiGenerali.k_cli * Contabilizzazione.DatiGenerali.S_altre
        Contabilizzazione.Sce_acs = Contabilizzazione.DatiGenerali.k_acs * Contabilizzazione.DatiGenerali.S_altre
        Contabilizzazione.Sce_cle = Contabilizzazione.DatiGenerali.k_cle * Contabilizzazione.DatiGenerali.S_altre
        Contabilizzazione.Sce_ve = Contabilizzazione.DatiGenerali.k_v * Contabilizzazione.DatiGenerali.S_altre

        ' Every building GUID is recorded with True; the final involuntary-energy loop reads this
        ' map to choose its branch.
        Dim GUID_E As New Dictionary(Of String, Boolean)
        Dim Qclitot_sys As Double = 0, Qclesysout_sys As Double = 0, Qacssysout_sys As Double = 0, Qvesysout_sys As Double = 0
        Dim Qclitot As Double = 0, Qcletot As Double = 0, Qacstot As Double = 0
        Dim Qclidels As Double = 0, Qcledels As Double = 0, Qacsdels As Double = 0, Qvedels As Double = 0
        'azzero i valori
        For Each edificio As Edificio In Edifici
            edificio.Qclisysout = 0
            edificio.Qacssysout = 0
            edificio.Qclesysout = 0
            edificio.Qvesysout = 0
            For Each app As Appartamento In edificio.Appartamenti
                ' Each building's useful output per service is the sum of its apartments' useful
                ' energies, and the complex-wide totals are the sums over buildings, used below as
                ' sharing denominators.
                edificio.Qclisysout += app.Q_ui_cli
                edificio.Qacssysout += app.Q_ui_acs
                edificio.Qclesysout += app.Q_ui_cle
                edificio.Qvesysout += app.Q_ui_ve
            Next
            Qclitot_sys += edificio.Qclisysout
            Qclesysout_sys += edificio.Qclesysout
            Qacssysout_sys += edificio.Qacssysout
            Qvesysout_sys += edificio.Qvesysout
        Next
        For Each edificio As Edificio In Edifici
            ' Adding an existing key raises an error, which On Error Resume Next skips, so the
            ' building is still processed.
            GUID_E.Add(edificio.GUID, True)
            edificio.Qclitot = 0
            edificio.Qacstot = 0
            edificio.Qcletot = 0

            ' With a single building the whole generator output is its input; with several, each
            ' building's total starts from its own useful output and grows with losses below.
            If Edifici.Count = 1 Then
                edificio.QclidisIn = Sh
                edificio.QacsdisIn = Sw
                edificio.QcledisIn = Sc
            Else
                edificio.Qclitot = edificio.Qclisysout
                edificio.Qacstot = edificio.Qacssysout
                edificio.Qcletot = edificio.Qclesysout
                edificio.Qvetot = edificio.Qvesysout
            End If
            Qclitot += edificio.Qclitot
            Qcletot += edificio.Qcletot
            Qacstot += edificio.Qacstot
            ' The distribution losses Qclidils of each building are added to the complex totals,
            ' so the leftover computed after the loop excludes them.
            Qclitot += edificio.Qclidils
            Qcletot += edificio.Qcledils
            Qacstot += edificio.Qacsdils
            Qclidels += edificio.Qclidels
            Qcledels += edificio.Qcledels
            Qacsdels += edificio.Qacsdels
            Qvedels += edificio.Qvedels
        Next
        ' The leftover is generator output minus what buildings already account for, clipped at 0;
        ' e.g. Sh 1000 and Qclitot 900 leave 100 to redistribute.
        If Edifici.Count > 1 Then
            Dim sqclidisdils As Double = Sh - Qclitot
            Dim sqcledisdils As Double = Sc - Qcletot
            Dim sqacsdisdils As Double = Sw - Qacstot
            If sqclidisdils < 0 Then sqclidisdils = 0
            If sqcledisdils < 0 Then sqcledisdils = 0
            If sqacsdisdils < 0 Then sqacsdisdils = 0
            For Each edificio As Edificio In Edifici
                ' Where the heat meter sits decides how the leftover is shared: Diramazione by
                ' share of useful output, Arrivo by share of Qclidels, while Partenza takes no
                ' share here and gets its losses derived from its input further down.
                Select Case edificio.ContatoreH.PosizioneContatore
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                        If Qclidels > 0 Then
                            ' Example: leftover 100, building useful output 300 of a system total
                            ' of 600, gives Qcliretels 50.
                            edificio.Qcliretels = sqclidisdils * edificio.Qclisysout / Qclitot_sys
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo
                        If Qclidels > 0 Then
                            ' Arrivo sharing uses the building's Qclidels over the complex total,
                            ' guarded by that total being positive.
                            edificio.Qcliretels = sqclidisdils * edificio.Qclidels / Qclidels
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza

                End Select
                Select Case edificio.ContatoreC.PosizioneContatore
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                        If Qcledels > 0 Then
                            edificio.Qcleretels = sqcledisdils * edificio.Qclesysout / Qclesysout_sys
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo
                        If Qcledels > 0 Then
                            edificio.Qcleretels = sqcledisdils * edificio.Qcledels / Qcledels
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza
                End Select

                Select Case edificio.ContatoreW.PosizioneContatore
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Diramazione
                        If Qacsdels > 0 Then
                            edificio.Qacsretels = sqacsdisdils * edificio.Qacssysout / Qacssysout_sys
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Arrivo
                        If Qacsdels > 0 Then
                            edificio.Qacsretels = sqacsdisdils * edificio.Qacsdels / Qacsdels
                        End If
                    Case LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza
                End Select
                ' Redistributed energy joins the building totals before the losses below are added
                ' or derived from them.
                edificio.Qclitot += edificio.Qcliretels
                edificio.Qcletot += edificio.Qcleretels
                edificio.Qacstot += edificio.Qacsretels

                ' With no useful heating output in the complex, each building takes the full
                ' share, as for hot water and cooling below.
                Dim perc As Double = 1
                If Not Qclitot_sys = 0 Then perc = edificio.Qclisysout / Qclitot_sys
                ' Input energy is the generator output less all Qclidels, shared by useful-output
                ' fraction, plus the building's own Qclidels; e.g. Sh 1000, Qclidels total 100,
                ' perc 0.25, own 40 gives 265.
                edificio.QclidisIn = (Sh - Qclidels) * perc + edificio.Qclidels
                ' Complex-wide loss components are scaled by the same fraction used for this
                ' building's input.
                edificio.qclidcls = Contabilizzazione.Contabilizzazione.qclidcls * perc
                edificio.qclisls = Contabilizzazione.Contabilizzazione.qclisls * perc
                edificio.qclidpls = Contabilizzazione.Contabilizzazione.qclidpls * perc
                edificio.Qclidisls = edificio.Qclidils + edificio.Qclidels + edificio.qclidcls + edificio.qclisls + edificio.qclidpls
                ' A building metered at Partenza takes as losses whatever its input exceeds its
                ' total so far; other positions sum the individual loss terms instead.
                If edificio.ContatoreH.PosizioneContatore = LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza Then
                    edificio.Qclidisls = edificio.QclidisIn - edificio.Qclitot
                Else
                    edificio.Qclidisls = edificio.Qclidils + edificio.Qclidels + edificio.qclidcls + edificio.qclisls + edificio.qclidpls
                End If
                ' Losses are added last so Qclitot holds useful plus redistributed plus loss
                ' energy.
                edificio.Qclitot += edificio.Qclidisls

                ' Hot water follows the heating scheme: fraction of useful output, input from
                ' generator output net of Qacsdels, then losses either derived (Partenza) or
                ' summed.
                If Not Qacssysout_sys = 0 Then
                    perc = edificio.Qacssysout / Qacssysout_sys
                Else
                    perc = 1
                End If
                edificio.QacsdisIn = (Sw - Qacsdels) * perc + edificio.Qacsdels
                edificio.qacsdcls = Contabilizzazione.Contabilizzazione.qacsdcls * perc
                edificio.qacssls = Contabilizzazione.Contabilizzazione.qacssls * perc
                edificio.qacsdpls = Contabilizzazione.Contabilizzazione.qacsdpls * perc
                If edificio.ContatoreW.PosizioneContatore = LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza Then
                    edificio.Qacsdisls = edificio.QacsdisIn - edificio.Qacstot
                Else
                    edificio.Qacsdisls = edificio.Qacsdils + edificio.Qacsdels + edificio.qacsdcls + edificio.qacssls + edificio.qacsdpls
                End If
                edificio.Qacstot += edificio.Qacsdisls

                ' Cooling follows the same scheme, using the cooling meter position and cooling
                ' loss components.
                If Not Qclesysout_sys = 0 Then
                    perc = edificio.Qclesysout / Qclesysout_sys
                Else
                    perc = 1
                End If
                edificio.QcledisIn = (Sc - Qcledels) * perc + edificio.Qcledels
                edificio.qcledcls = Contabilizzazione.Contabilizzazione.qcledcls * perc
                edificio.qclesls = Contabilizzazione.Contabilizzazione.qclesls * perc
                edificio.qcledpls = Contabilizzazione.Contabilizzazione.qcledpls * perc
                edificio.Qcledisls = edificio.Qcledils + edificio.Qcledels + edificio.qcledcls + edificio.qclesls + edificio.qcledpls
                If edificio.ContatoreC.PosizioneContatore = LetturaContatoreCalore.E_POSIZIONE_CONTATORE.Partenza Then
                    edificio.Qcledisls = edificio.QcledisIn - edificio.Qcletot
                Else
                    edificio.Qcledisls = edificio.Qcledils + edificio.Qcledels + edificio.qcledcls + edificio.qclesls + edificio.qcledpls
                End If

                edificio.Qcletot += edificio.Qcledisls
                ' Qxobb is the sum of the apartments' PTub values; it is removed from the
                ' involuntary heating energy and charged to apartments in the voluntary part.
                edificio.Qxobb = 0
                For Each app As Appartamento In edificio.Appartamenti
                    edificio.Qxobb += app.PTub
                Next
            Next
        Else
            ' On the single-building path, useful outputs and Qxobb are rebuilt from the
            ' apartments, losses are input minus useful output and the total equals the input.
            Edifici(0).Qclisysout = 0
            Edifici(0).Qacssysout = 0
            Edifici(0).Qclesysout = 0
            Edifici(0).Qxobb = 0
            For Each iapp As Appartamento In Edifici(0).Appartamenti
                Edifici(0).Qxobb += iapp.PTub
                Edifici(0).Qclisysout += iapp.Q_ui_cli
                Edifici(0).Qclesysout += iapp.Q_ui_cle
                Edifici(0).Qacssysout += iapp.Q_ui_acs
            Next
            Edifici(0).Qclidisls = Edifici(0).QclidisIn - Edifici(0).Qclisysout
            Edifici(0).Qclitot = Edifici(0).QclidisIn
            Edifici(0).Qacsdisls = Edifici(0).QacsdisIn - Edifici(0).Qacssysout
            Edifici(0).Qacstot = Edifici(0).QacsdisIn
            Edifici(0).Qcledisls = Edifici(0).QcledisIn - Edifici(0).Qclesysout
            Edifici(0).Qcletot = Edifici(0).QcledisIn
        End If
        'calcolo la energia disperse sarà divisa in base ai consumi utili

        For Each edificio As Edificio In Edifici
            ' Buildings flagged for prospetto 7 take their involuntary heating fraction from the
            ' table value GetFxInvTab; other buildings use their loss ratio Qclidisls over
            ' QclidisIn, with 0 when the input is 0.
            If edificio.EdificioCadeNelProspetto7 Then
                If Edifici.Count = 1 Then
                    edificio.fHStarInv = edificio.GetFxInvTab(edificio.prospetto7)
                Else
                    ' In a multi-building complex the table fraction applies only to input net of
                    ' Qclidisaggls, which is added back whole; e.g. input 1000, Qclidisaggls 100,
                    ' table 0.2 gives (900*0.2+100)/1000 = 0.28.
                    edificio.Qclidisaggls = edificio.Qclidels + Contabilizzazione.Contabilizzazione.qclisls + Contabilizzazione.Contabilizzazione.qclidpls + Contabilizzazione.Contabilizzazione.qclidcls
                    If edificio.QclidisIn <> 0 Then
                        edificio.fHStarInv = ((edificio.QclidisIn - edificio.Qclidisaggls) * edificio.GetFxInvTab(edificio.prospetto7) + edificio.Qclidisaggls) / edificio.QclidisIn
                    Else
                        edificio.fHStarInv = 0
                    End If
                End If
            Else
                If edificio.QclidisIn <> 0 Then
                    edificio.fHStarInv = edificio.Qclidisls / edificio.QclidisIn
                Else
                    edificio.fHStarInv = 0
                End If
            End If
            ' This fHinv is provisional and is replaced below once the building's usage factor
            ' fHUso is known.
            edificio.fHinv = edificio.fHStarInv
            ' Wsh is the involuntary heating energy without Qxobb; QclidisIn - Wsh - Qxobb then
            ' equals QclidisIn*(1-fHinv), the energy left for voluntary use.
            Dim Wsh As Double = edificio.QclidisIn * edificio.fHinv - edificio.Qxobb
            ' Hot water and cooling involuntary fractions are simply loss over input, or 0 for
            ' zero input.
            If edificio.QacsdisIn <> 0 Then
                edificio.fWStarInv = edificio.Qacsdisls / edificio.QacsdisIn
            Else
                edificio.fWStarInv = 0
            End If
            edificio.fWinv = edificio.fWStarInv
            Dim Wsw As Double = edificio.QacsdisIn * edificio.fWinv
            If edificio.QcledisIn <> 0 Then
                edificio.fCStarInv = edificio.Qcledisls / edificio.QcledisIn
            Else
                edificio.fCStarInv = 0
            End If
            edificio.fCinv = edificio.fCStarInv
            Dim Wsc As Double = edificio.QcledisIn * edificio.fCinv
            For Each app As Appartamento In edificio.Appartamenti
                ' Apartments of type INVOLONTARIA get no voluntary heating assignment here, so
                ' their QclivolTeorico, QcliObb and Q_inv_cli are not written.
                If app.Tipo <> Appartamento.E_TIPO.INVOLONTARIA Then
                    If Not edificio.Qclisysout = 0 Then
                        ' Example: input 1000, fHinv 0.3, Qxobb 50 gives Wsh 250 and 700 to share;
                        ' an apartment with Q_ui_cli 200 of a building output of 800 receives 175.
                        app.QclivolTeorico = (edificio.QclidisIn - Wsh - edificio.Qxobb) * app.Q_ui_cli / edificio.Qclisysout
                    Else
                        app.QclivolTeorico = 0
                    End If
                    app.QcliObb = app.PTub
                    app.Q_inv_cli = 0
                End If
                ' Hot water and cooling voluntary shares are computed for every apartment type, in
                ' proportion to each apartment's useful energy.
                If Not edificio.Qacssysout = 0 Then
                    app.QacsvolTeorico = (edificio.QacsdisIn - Wsw) * app.Q_ui_acs / edificio.Qacssysout
                Else
                    app.QacsvolTeorico = 0
                End If
                If Not edificio.Qclesysout = 0 Then
                    app.QclevolTeorico = (edificio.QcledisIn - Wsc) * app.Q_ui_cle / edificio.Qclesysout
                Else
                    app.QclevolTeorico = 0

                End If
            Next
        Next
        ' Complex totals are split between collective-use apartments (uc) and individual ones
        ' (ui); the ui totals are the divisors of the voluntary unit costs below.
        Contabilizzazione.q_ui_cli_tot = 0
        Contabilizzazione.q_ui_acs_tot = 0
        Contabilizzazione.q_ui_cle_tot = 0
        Contabilizzazione.q_ui_ve_tot = 0
        Contabilizzazione.q_uc_cli_tot = 0
        Contabilizzazione.q_uc_acs_tot = 0
        Contabilizzazione.q_uc_cle_tot = 0
        Contabilizzazione.q_uc_ve_tot = 0
        For Each edificio As Edificio In Edifici
            edificio.Tot_Q_ui_cli = 0
            edificio.Tot_Q_ui_acs = 0
            edificio.Tot_Q_ui_cle = 0
            edificio.Tot_Q_ui_ve = 0
            edificio.Qclivol = 0
            edificio.Qclevol = 0
            edificio.Qacsvol = 0
            edificio.Qvevol = 0
            For Each app As Appartamento In edificio.Appartamenti
                edificio.Tot_Q_ui_cli += app.QclivolTeorico
                edificio.Tot_Q_ui_acs += app.QacsvolTeorico
                edificio.Tot_Q_ui_cle += app.QclevolTeorico
                edificio.Tot_Q_ui_ve += app.Q_ui_ve
                ' Ventilation uses the apartment's useful energy directly, as no theoretical
                ' voluntary value is computed for it.
                If app.UsoCollettivo Then
                    Contabilizzazione.q_uc_cli_tot += app.QclivolTeorico
                    Contabilizzazione.q_uc_acs_tot += app.QacsvolTeorico
                    Contabilizzazione.q_uc_cle_tot += app.QclevolTeorico
                    Contabilizzazione.q_uc_ve_tot += app.Q_ui_ve
                Else
                    Contabilizzazione.q_ui_cli_tot += app.QclivolTeorico
                    Contabilizzazione.q_ui_acs_tot += app.QacsvolTeorico
                    Contabilizzazione.q_ui_cle_tot += app.QclevolTeorico
                    Contabilizzazione.q_ui_ve_tot += app.Q_ui_ve
                End If
                edificio.Qclivol += app.QclivolTeorico
                edificio.Qclevol += app.QclevolTeorico
                edificio.Qacsvol += app.QacsvolTeorico
                edificio.Qvevol += app.Q_ui_ve
            Next
        Next

        Dim sum_clivol_disp As Double = 0
        For Each edificio As Edificio In Edifici ' Modificato il 30/03/2017
            ' Every key was added with True, so each listed building takes the usage-factor
            ' branch.
            If GUID_E(edificio.GUID) Then
                If edificio.QclidisIn > 0 Then
                    ' fHUso compares the building's total heating energy with its useful output;
                    ' for example a total of 400 against 500 useful gives 0.8.
                    edificio.fHUso = edificio.Qclitot / edificio.Qclisysout
                Else
                    edificio.fHUso = 0
                End If
                If edificio.EdificioCadeNelProspetto7 Then
                    edificio.Qclidisaggls = edificio.Qclidels + Contabilizzazione.Contabilizzazione.qclisls + Contabilizzazione.Contabilizzazione.qclidpls + Contabilizzazione.Contabilizzazione.qclidcls
                    edificio.fHStarInv = ((edificio.QclidisIn - edificio.Qclidisaggls) * edificio.GetFxInvTab(edificio.prospetto7) + edificio.Qclidisaggls) / edificio.QclidisIn
                Else
                    edificio.fHStarInv = edificio.Qclidisls / edificio.QclidisIn
                End If

                ' Above 0.8 the building counts as continuously running and keeps the table or
                ' loss fraction; between 0 and 0.8 the fraction grows towards 1 as use drops, e.g.
                ' fHUso 0.4 and fHStarInv 0.3 give 1-0.7/0.8*0.4 = 0.65.
                If edificio.fHUso > 0.8 Then
                    edificio.CondizioneEdificio = Edificio.E_FX.Continua
                    edificio.fHinv = edificio.fHStarInv
                ElseIf edificio.fHUso <= 0.8 AndAlso edificio.fHUso > 0 Then
                    edificio.CondizioneEdificio = Edificio.E_FX.Saltuaria
                    edificio.fHinv = 1 - (1 - edificio.fHStarInv) / 0.8 * edificio.fHUso
                Else
                    ' A building with no usage is marked off, and its fHinv stays as set in the
                    ' earlier loop.
                    edificio.CondizioneEdificio = Edificio.E_FX.Spento
                End If
                'Fx corretto in base alle prescrizioni ISO 13790
                edificio.QcliINV = edificio.QclidisIn * edificio.fHinv
            Else
                ' This branch is the total minus voluntary use, matching how the other services
                ' are computed below.
                edificio.QcliINV = edificio.Qclitot - edificio.Qclivol
            End If

            ' Qxobb is taken out of involuntary heating because it is charged through the
            ' apartments' voluntary heating cost instead.
            edificio.QcliINV -= edificio.Qxobb
            edificio.QcleINV = edificio.Qcletot - edificio.Qclevol
            edificio.QacsINV = edificio.Qacstot - edificio.Qacsvol
            edificio.QveINV = edificio.Qvetot - edificio.Qvevol
            sum_clivol_disp += edificio.QcliINV
        Next
        ' For the other services the involuntary pool is generator output less all voluntary use,
        ' collective and individual together.
        Dim sum_acsvol_disp As Double = Sw - (Contabilizzazione.q_ui_acs_tot + Contabilizzazione.q_uc_acs_tot)
        Dim sum_clevol_disp As Double = Sc - (Contabilizzazione.q_ui_cle_tot + Contabilizzazione.q_uc_cle_tot)
        Dim sum_vevol_disp As Double = Sv - (Contabilizzazione.q_ui_ve_tot + Contabilizzazione.q_uc_ve_tot)

        Dim Mill_h_prop As Double, Mill_w_prop As Double, Mill_c_prop As Double, Mill_v_prop As Double
        Dim Cdh As Double, Cdw As Double, Cdc As Double, Cdv As Double
        Dim dc As Double, dw As Double, dcl As Double, dV As Double
        For Each edificio As Edificio In Edifici
            ' The building's per-service thousandths totals are passed in the order heating,
            ' cooling, hot water, ventilation and serve as divisors for the apartment shares
            ' below.
            edificio.Millesimi(Mill_h_prop, Mill_c_prop, Mill_w_prop, Mill_v_prop)
            ' Involuntary energy is priced at each service's unit cost from the energy-vector
            ' step.
            Cdh = edificio.QcliINV * Contabilizzazione.VettoriEnergetici.c_cli
            Cdw = edificio.QacsINV * Contabilizzazione.VettoriEnergetici.c_acs
            Cdc = edificio.QcleINV * Contabilizzazione.VettoriEnergetici.c_cle
            Cdv = edificio.QveINV * Contabilizzazione.VettoriEnergetici.c_ve
            For Each app As Appartamento In edificio.Appartamenti
                ' Each apartment gets involuntary energy and cost in proportion to its thousandths
                ' within the building; e.g. QcliINV 300, Mill_cli 120 of 600 gives 60; a zero
                ' total leaves the apartment values untouched.
                If Mill_h_prop > 0 Then app.Q_inv_cli = edificio.QcliINV * app.Mill_cli / Mill_h_prop
                If Mill_w_prop > 0 Then app.Q_inv_acs = edificio.QacsINV * app.Mill_acs / Mill_w_prop
                If Mill_c_prop > 0 Then app.Q_inv_cle = edificio.QcleINV * app.Mill_cle / Mill_c_prop
                If Mill_v_prop > 0 Then app.Q_inv_ve = edificio.QveINV * app.Mill_ve / Mill_v_prop
                If Mill_h_prop > 0 Then app.CostoInvH = Cdh * app.Mill_cli / Mill_h_prop
                If Mill_w_prop > 0 Then app.CostoInvW = Cdw * app.Mill_acs / Mill_w_prop
                If Mill_c_prop > 0 Then app.CostoInvC = Cdc * app.Mill_cle / Mill_c_prop
                If Mill_v_prop > 0 Then app.CostoInvV = Cdv * app.Mill_ve / Mill_v_prop
                ' Fixed-cost shares use thousandths out of 1000 of the whole complex, e.g. Scmh
                ' 2000 with Mill_cli 50 adds 100; with RipartizioneUNI10200 these values are kept,
                ' otherwise they are replaced further down.
                app.Spese.Sp_CLI = app.CostoInvH + Scmh * app.Mill_cli / 1000
                app.Spese.Sp_ACS = app.CostoInvW + Scmw * app.Mill_acs / 1000
                app.Spese.Sp_CLE = app.CostoInvC + Scmc * app.Mill_cle / 1000
                app.Spese.Sp_Ve = app.CostoInvV + Scmv * app.Mill_ve / 1000
            Next
        Next
        ' Complex-wide involuntary energies and forecast expenses are reset because the loops
        ' below only add to them.
        Contabilizzazione.Qinv_cli_t = 0
        Contabilizzazione.Qinv_acs_t = 0
        Contabilizzazione.Qinv_cle_t = 0
        Contabilizzazione.Qinv_ve_t = 0
        Contabilizzazione.SpesePrevisionali.Sui_CLI = 0
        Contabilizzazione.SpesePrevisionali.Suc_CLI = 0
        Contabilizzazione.SpesePrevisionali.Sp_CLI = 0
        Contabilizzazione.SpesePrevisionali.Sui_Cle = 0
        Contabilizzazione.SpesePrevisionali.Suc_Cle = 0
        Contabilizzazione.SpesePrevisionali.Sp_CLE = 0
        Contabilizzazione.SpesePrevisionali.Sui_ACS = 0
        Contabilizzazione.SpesePrevisionali.Suc_ACS = 0
        Contabilizzazione.SpesePrevisionali.Sp_ACS = 0
        Contabilizzazione.SpesePrevisionali.Sui_Ve = 0
        Contabilizzazione.SpesePrevisionali.Suc_Ve = 0
        Contabilizzazione.SpesePrevisionali.Sp_Ve = 0
        Dim ch, cw, cc, cv As Double
        Dim ch_tot, cw_tot, cc_tot, cv_tot As Double
        ' Without UNI 10200, PrelievoVolontario percent of Ss is priced over individual voluntary
        ' energy and the rest is split by thousandths; e.g. Ss 10000, 70 percent, q_ui 35000 gives
        ' 0.2 per unit and 3000 by thousandths.
        If Not Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
            ' IIf evaluates both branches, but Double division by zero yields infinity or NaN
            ' instead of an error, and 0 is returned in that case.
            ch = IIf(Contabilizzazione.q_ui_cli_tot = 0, 0, Ssh * (Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Contabilizzazione.q_ui_cli_tot)
            cw = IIf(Contabilizzazione.q_ui_acs_tot = 0, 0, Ssw * (Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Contabilizzazione.q_ui_acs_tot)
            cc = IIf(Contabilizzazione.q_ui_cle_tot = 0, 0, Ssc * (Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Contabilizzazione.q_ui_cle_tot)
            cv = IIf(Contabilizzazione.q_ui_ve_tot = 0, 0, Ssv * (Contabilizzazione.DatiGenerali.PrelievoVolontario / 100) / Contabilizzazione.q_ui_ve_tot)
            Cdh = Ssh * (1 - Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            Cdw = Ssw * (1 - Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            Cdc = Ssc * (1 - Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            Cdv = Ssv * (1 - Contabilizzazione.DatiGenerali.PrelievoVolontario / 100)
            ch_tot = Cdh
            cw_tot = Cdw
            cc_tot = Cdc
            cv_tot = Cdv
        Else
            ' With UNI 10200, voluntary energy is priced at the plain unit costs from the energy
            ' vectors.
            ch = Contabilizzazione.VettoriEnergetici.c_cli
            cw = Contabilizzazione.VettoriEnergetici.c_acs
            cc = Contabilizzazione.VettoriEnergetici.c_cle
            cv = Contabilizzazione.VettoriEnergetici.c_ve
        End If
        For Each edificio As Edificio In Edifici
            edificio.Tot_Sui_CLI = 0
            edificio.Tot_Sui_ACS = 0
            edificio.Tot_Sui_Cle = 0
            edificio.Tot_Sui_Ve = 0
            edificio.Tot_Sp_CLI = 0
            edificio.Tot_Sp_ACS = 0
            edificio.Tot_Sp_Cle = 0
            edificio.Tot_Sp_Ve = 0
            'calcolo dei consumi volontari per condomino
            edificio.TotCostoInvH = 0
            edificio.TotCostoInvW = 0
            edificio.TotCostoInvC = 0
            edificio.TotCostoInvV = 0
            For Each app As Appartamento In edificio.Appartamenti
                ' Heating voluntary cost includes PTub as well as theoretical voluntary energy,
                ' both priced at ch.
                app.Spese.Sui_CLI = (app.PTub + app.QclivolTeorico) * ch
                app.Spese.Sui_ACS = app.QacsvolTeorico * cw
                app.Spese.Sui_Cle = app.QclevolTeorico * cc
                app.Spese.Sui_Ve = app.Q_ui_ve * cv
                ' In percentage mode the fixed share is ch_tot over the complex's thousandths,
                ' replacing the UNI value set in the building loop above.
                If Not Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
                    app.Spese.Sp_CLI = ch_tot * app.Mill_cli / 1000
                    app.Spese.Sp_ACS = cw_tot * app.Mill_acs / 1000
                    app.Spese.Sp_CLE = cc_tot * app.Mill_cle / 1000
                    app.Spese.Sp_Ve = cv_tot * app.Mill_ve / 1000
                End If
                app.CostoH = app.Spese.Sui_CLI + app.Spese.Sp_CLI
                app.CostoW = app.Spese.Sui_ACS + app.Spese.Sp_ACS
                app.CostoC = app.Spese.Sui_Cle + app.Spese.Sp_CLE
                app.CostoV = app.Spese.Sui_Ve + app.Spese.Sp_Ve
                ' In percentage mode the involuntary cost is also recomputed from the
                ' non-voluntary part of Ss by thousandths.
                If Not Contabilizzazione.DatiGenerali.RipartizioneUNI10200 Then
                    app.CostoInvH = Cdh * app.Mill_cli / 1000
                    app.CostoInvW = Cdw * app.Mill_acs / 1000
                    app.CostoInvC = Cdc * app.Mill_cle / 1000
                    app.CostoInvV = Cdv * app.Mill_ve / 1000
                End If

                ' Involuntary energies in the complex are the thousandths-weighted sums of the
                ' pools computed above, added once per apartment.
                Contabilizzazione.Qinv_cli_t += sum_clivol_disp * app.Mill_cli / 1000
                Contabilizzazione.Qinv_acs_t += sum_acsvol_disp * app.Mill_acs / 1000
                Contabilizzazione.Qinv_cle_t += sum_clevol_disp * app.Mill_cle / 1000
                Contabilizzazione.Qinv_ve_t += sum_vevol_disp * app.Mill_ve / 1000
                ' Costs of PUBBLICO apartments are collected into dc, dw, dcl and dV, which start
                ' at 0 as Doubles, and their expense items are zeroed so the building and complex
                ' totals leave them out; the pools are spread over the other apartments below.
                If app.Tipo = Appartamento.E_TIPO.PUBBLICO Then
                    dc += app.CostoH
                    dw += app.CostoW
                    dcl += app.CostoC
                    dV += app.CostoV
                    app.Spese.Sp_ACS = 0
                    app.Spese.Sp_CLE = 0
                    app.Spese.Sp_CLI = 0
                    app.Spese.Sp_Ve = 0
                    app.Spese.Sui_ACS = 0
                    app.Spese.Sui_Cle = 0
                    app.Spese.Sui_CLI = 0
                    app.Spese.Sui_Ve = 0
                End If
                ' Building totals include only what remains after the public-unit zeroing above.
                edificio.Tot_Sui_CLI += app.Spese.Sui_CLI
                edificio.Tot_Sui_ACS += app.Spese.Sui_ACS
                edificio.Tot_Sui_Cle += app.Spese.Sui_Cle
                edificio.Tot_Sui_Ve += app.Spese.Sui_Ve
                edificio.Tot_Sp_CLI += app.Spese.Sp_CLI
                edificio.Tot_Sp_ACS += app.Spese.Sp_ACS
                edificio.Tot_Sp_Cle += app.Spese.Sp_CLE
                edificio.Tot_Sp_Ve += app.Spese.Sp_Ve
                edificio.TotCostoInvH += app.CostoInvH
                edificio.TotCostoInvW += app.CostoInvW
                edificio.TotCostoInvC += app.CostoInvC
                edificio.TotCostoInvV += app.CostoInvV
            Next
            Contabilizzazione.SpesePrevisionali.Sui_CLI += edificio.Tot_Sui_CLI
            Contabilizzazione.SpesePrevisionali.Sui_ACS += edificio.Tot_Sui_ACS
            Contabilizzazione.SpesePrevisionali.Sui_Cle += edificio.Tot_Sui_Cle
            Contabilizzazione.SpesePrevisionali.Sui_Ve += edificio.Tot_Sui_Ve
            Contabilizzazione.SpesePrevisionali.Sp_CLI += edificio.Tot_Sp_CLI
            Contabilizzazione.SpesePrevisionali.Sp_ACS += edificio.Tot_Sp_ACS
            Contabilizzazione.SpesePrevisionali.Sp_CLE += edificio.Tot_Sp_Cle
            Contabilizzazione.SpesePrevisionali.Sp_Ve += edificio.Tot_Sp_Ve
        Next
        ' The building's fraction of ownership thousandths scales how much of the public-unit
        ' pools reaches its apartments; with zero complex thousandths the fraction is 1.
        Dim perc_edificio_su_proprieta As Double = 1
        For Each edificio As Edificio In Edifici
            edificio.Tot_Suc_CLI = 0
            edificio.Tot_Suc_ACS = 0
            edificio.Tot_Suc_Cle = 0
            edificio.Tot_Suc_Ve = 0
            ' Example: building 400 of 1000 gives 0.4, so with dc 2000 and an apartment at 50
            ' thousandths CostoH grows by 2000*0.4*50/1000 = 40.
            If Not MillesimiProprietà() = 0 Then
                perc_edificio_su_proprieta = edificio.MillesimiProprietà() / MillesimiProprietà()
            Else
                perc_edificio_su_proprieta = 1
            End If
            For Each app As Appartamento In edificio.Appartamenti
                app.Spese.Suc_ACS = 0
                app.Spese.Suc_Cle = 0
                app.Spese.Suc_CLI = 0
                app.Spese.Suc_Ve = 0
                ' Only non-public apartments receive the public pools; the Suc items are reset
                ' first so public apartments end with 0.
                If Not app.Tipo = Appartamento.E_TIPO.PUBBLICO Then
                    app.CostoH += dc * perc_edificio_su_proprieta * app.Millesimi / 1000
                    app.CostoW += dw * perc_edificio_su_proprieta * app.Millesimi / 1000
                    app.CostoC += dcl * perc_edificio_su_proprieta * app.Millesimi / 1000
                    app.CostoV += dV * perc_edificio_su_proprieta * app.Millesimi / 1000
                    ' Suc items use the apartment's thousandths without the building fraction, so
                    ' in the example above Suc_CLI is 2000*50/1000 = 100.
                    app.Spese.Suc_CLI = dc * app.Millesimi / 1000
                    app.Spese.Suc_ACS = dw * app.Millesimi / 1000
                    app.Spese.Suc_Cle = dcl * app.Millesimi / 1000
                    app.Spese.Suc_Ve = dV * app.Millesimi / 1000
                End If
                edificio.Tot_Suc_CLI += app.Spese.Suc_CLI
                edificio.Tot_Suc_ACS += app.Spese.Suc_ACS
                edificio.Tot_Suc_Cle += app.Spese.Suc_Cle
                edificio.Tot_Suc_Ve += app.Spese.Suc_Ve

            Next
            ' Collective-use forecast expenses are summed over buildings after the per-apartment
            ' split.
            Contabilizzazione.SpesePrevisionali.Suc_CLI += edificio.Tot_Suc_CLI
            Contabilizzazione.SpesePrevisionali.Suc_ACS += edificio.Tot_Suc_ACS
            Contabilizzazione.SpesePrevisionali.Suc_Cle += edificio.Tot_Suc_Cle
            Contabilizzazione.SpesePrevisionali.Suc_Ve += edificio.Tot_Suc_Ve
        Next

    End Sub

#End Region
End Class
End Namespace
