' Keeps the wizard's generator tabs in step with the generator kinds chosen in the shared impianto
' object. For each kind found in impianto.generatori_Scelte, the matching editor control is built
' on first need and docked into its tab page. Its generator list gets one entry if it is empty,
' and the control receives impianto and loads itself; kinds not chosen only have their tab hidden.
' The building-level CENTRALIZZATO_Riscaldamento flag decides whether the last generator of most
' lists is marked termoautonomo. After all tab visibility is set, the first visible tab other than
' TabVuota is selected.
Imports CE_Database

Partial Public Class ctrWizardImpianti_Wizard
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Can be called repeatedly. Each child control field is checked for Nothing, so a control is
    ''' built and loaded once per wizard instance, while tab visibility is worked out again on every
    ''' call. Hiding a tab neither disposes its control nor clears its generator list. Deselecting
    ''' and then reselecting a kind shows the earlier control and data without calling New_Load
    ''' again. Solar thermal is the exception: it reloads on every call while it is chosen.
    ''' </summary>
    Sub Aggiorna()
        ' With Resume Next, a runtime error in any step, such as a failing New_Load, is skipped
        ' and the next statement runs. One failing block therefore does not stop the later tabs
        ' from being set up or the final tab selection from happening.
        On Error Resume Next
        ' Only membership in generatori_Scelte is tested, so it makes no difference here how many
        ' times a kind appears in that list.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Caldaia) Then
            ' The control field also works as a once-only flag: everything in this block runs only
            ' on the first call that finds the boiler kind chosen.
            If ctrWizCaldaie Is Nothing Then
                ctrWizCaldaie = New ctrWizardImpianti_Caldaie
                ctrWizCaldaie.Dock = DockStyle.Fill
                ' The new editor is parented to its tab page here. Later calls find the field set,
                ' so they never add a second editor to the same page.
                TabCaldaie.Controls.Add(ctrWizCaldaie)
                ' Makes sure the editor has at least one boiler to show. A list that already holds
                ' entries, for example ones loaded earlier, is not changed by this line.
                If impianto.generatori_Caldaie.Count = 0 Then impianto.generatori_Caldaie.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Caldaia))

                ' Only the last generator, at index Count - 1, is written. Example: with two
                ' boilers already present, index 1 gets termoautonomo and index 0 keeps its value.
                ' With a list that was empty, the entry seeded above is index 0 and gets the flag.
                ' When heating is centralized nothing is written.
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_Caldaie(impianto.generatori_Caldaie.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ' Impianto is assigned before New_Load, so the load sees the seeded list and any
                ' termoautonomo flag set just above.
                ctrWizCaldaie.Impianto = impianto
                ctrWizCaldaie.New_Load()
            End If
            ' The tab is shown whether the control was just built or already existed; only the
            ' Else branch hides it.
            TabCaldaie.TabVisible = True
        Else
            TabCaldaie.TabVisible = False
        End If
        ' Follows the boiler block with two differences: a newly seeded all-air generator also
        ' gets Sistema = PDCAria, and the editor receives pSoloPDC before it loads.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Tuttaria) Then
            If ctrWizTuttAria Is Nothing Then
                ctrWizTuttAria = New ctrWizardImpianti_TuttariaS
                ctrWizTuttAria.Dock = DockStyle.Fill
                TabTutaria.Controls.Add(ctrWizTuttAria)
                If impianto.generatori_TuttaAria.Count = 0 Then
                    impianto.generatori_TuttaAria.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Tuttaria))
                    ' Sistema is set only on a freshly seeded entry; all-air generators that
                    ' already exist keep the system they have.
                    impianto.generatori_TuttaAria(impianto.generatori_TuttaAria.Count - 1).Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria

                End If
                ' Unlike Sistema, this step also runs when the list was not empty. For a
                ' non-centralized building, the last existing all-air generator is therefore
                ' marked termoautonomo too.
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_TuttaAria(impianto.generatori_TuttaAria.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizTuttAria.Impianto = impianto
                ' SoloPDC is passed only when the control is created. Later calls skip this block
                ' once ctrWizTuttAria exists, so they do not pass on a changed pSoloPDC.
                ctrWizTuttAria.SoloPDC = pSoloPDC
                ctrWizTuttAria.New_Load()
            End If
            TabTutaria.TabVisible = True
        Else
            TabTutaria.TabVisible = False
        End If
        ' Heat pump tab: the same create-once, seed, flag and load steps as the boiler tab,
        ' working on generatori_PDC.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.PDC) Then
            If ctrWizPDC Is Nothing Then
                ctrWizPDC = New ctrWizardImpianti_PDCs
                ctrWizPDC.Dock = DockStyle.Fill
                TabPDC.Controls.Add(ctrWizPDC)
                If impianto.generatori_PDC.Count = 0 Then impianto.generatori_PDC.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.PDC))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_PDC(impianto.generatori_PDC.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizPDC.Impianto = impianto
                ctrWizPDC.New_Load()
            End If
            TabPDC.TabVisible = True
        Else
            TabPDC.TabVisible = False
        End If
        ' Geothermal heat pumps have their own list, generatori_PDCGEO, and their own tab,
        ' TabPDCGeo, apart from the heat pump list above.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Geotermia) Then
            If ctrWizPDCgeo Is Nothing Then
                ctrWizPDCgeo = New ctrWizardImpianti_PDCGeotermiche
                ctrWizPDCgeo.Dock = DockStyle.Fill
                TabPDCGeo.Controls.Add(ctrWizPDCgeo)
                ' The seed stored in generatori_PDCGEO is built with the PDC kind value.
                If impianto.generatori_PDCGEO.Count = 0 Then impianto.generatori_PDCGEO.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.PDC))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_PDCGEO(impianto.generatori_PDCGEO.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizPDCgeo.Impianto = impianto
                ctrWizPDCgeo.New_Load()
            End If
            TabPDCGeo.TabVisible = True
        Else
            TabPDCGeo.TabVisible = False
        End If
        ' Fireplace and stove tab, following the boiler pattern with generatori_CaminoStufa.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa) Then
            If ctrWizCamStuf Is Nothing Then
                ctrWizCamStuf = New ctrWizardImpianti_Camini
                ctrWizCamStuf.Dock = DockStyle.Fill
                TabCamino.Controls.Add(ctrWizCamStuf)
                If impianto.generatori_CaminoStufa.Count = 0 Then impianto.generatori_CaminoStufa.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_CaminoStufa(impianto.generatori_CaminoStufa.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizCamStuf.Impianto = impianto
                ctrWizCamStuf.New_Load()
            End If
            TabCamino.TabVisible = True
        Else
            TabCamino.TabVisible = False
        End If
        ' Gas convector tab. Its seed and flag go to generatori_termoconvettori.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas) Then
            If ctrWizTermoConv Is Nothing Then
                ctrWizTermoConv = New ctrWizardImpianti_Termoconvettori
                ctrWizTermoConv.Dock = DockStyle.Fill
                TabTermoConv.Controls.Add(ctrWizTermoConv)
                If impianto.generatori_termoconvettori.Count = 0 Then impianto.generatori_termoconvettori.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_termoconvettori(impianto.generatori_termoconvettori.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizTermoConv.Impianto = impianto
                ctrWizTermoConv.New_Load()
            End If
            TabTermoConv.TabVisible = True
        Else
            TabTermoConv.TabVisible = False
        End If
        ' The electric convector kind is kept in generatori_radiatioriEl and edited in TabRadEl
        ' through ctrWizRadEl.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico) Then
            If ctrWizRadEl Is Nothing Then
                ctrWizRadEl = New ctrWizardImpianti_TermoconvettoriElettrici
                ctrWizRadEl.Dock = DockStyle.Fill
                TabRadEl.Controls.Add(ctrWizRadEl)
                If impianto.generatori_radiatioriEl.Count = 0 Then impianto.generatori_radiatioriEl.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_radiatioriEl(impianto.generatori_radiatioriEl.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizRadEl.Impianto = impianto
                ctrWizRadEl.New_Load()
            End If
            TabRadEl.TabVisible = True
        Else
            TabRadEl.TabVisible = False
        End If
        ' Warm-air tab; same create, seed, flag and load order as the boiler tab.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaCalda) Then
            If ctrWizArieCalde Is Nothing Then
                ctrWizArieCalde = New ctrWizardImpianti_ArieCalde
                ctrWizArieCalde.Dock = DockStyle.Fill
                TabAriaCalda.Controls.Add(ctrWizArieCalde)
                If impianto.generatori_AriaCalda.Count = 0 Then impianto.generatori_AriaCalda.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.AriaCalda))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_AriaCalda(impianto.generatori_AriaCalda.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizArieCalde.Impianto = impianto
                ctrWizArieCalde.New_Load()
            End If
            TabAriaCalda.TabVisible = True
        Else
            TabAriaCalda.TabVisible = False
        End If
        ' Biomass tab; same create, seed, flag and load order.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Biomassa) Then
            If ctrWizBiomasse Is Nothing Then
                ctrWizBiomasse = New ctrWizardImpianti_Biomasse
                ctrWizBiomasse.Dock = DockStyle.Fill
                TabBiomassa.Controls.Add(ctrWizBiomasse)
                If impianto.generatori_Biomassa.Count = 0 Then impianto.generatori_Biomassa.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Biomassa))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_Biomassa(impianto.generatori_Biomassa.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizBiomasse.Impianto = impianto
                ctrWizBiomasse.New_Load()
            End If
            TabBiomassa.TabVisible = True
        Else
            TabBiomassa.TabVisible = False
        End If
        ' District heating tab. Its termoautonomo marking also depends only on the building's
        ' heating centralization flag.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento) Then
            If ctrWizTelerisc Is Nothing Then
                ctrWizTelerisc = New ctrWizardImpianti_Teleriscaldamenti
                ctrWizTelerisc.Dock = DockStyle.Fill
                TabTelerisc.Controls.Add(ctrWizTelerisc)
                If impianto.generatori_Teleriscaldamenti.Count = 0 Then impianto.generatori_Teleriscaldamenti.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_Teleriscaldamenti(impianto.generatori_Teleriscaldamenti.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizTelerisc.Impianto = impianto
                ctrWizTelerisc.New_Load()
            End If
            TabTelerisc.TabVisible = True
        Else
            TabTelerisc.TabVisible = False
        End If
        ' Electric boiler tab, using generatori_Boiler.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico) Then
            If ctrWizBoilers Is Nothing Then
                ctrWizBoilers = New ctrWizardImpianti_Boilers
                ctrWizBoilers.Dock = DockStyle.Fill
                TabBoiler.Controls.Add(ctrWizBoilers)
                If impianto.generatori_Boiler.Count = 0 Then impianto.generatori_Boiler.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_Boiler(impianto.generatori_Boiler.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizBoilers.Impianto = impianto
                ctrWizBoilers.New_Load()
            End If
            TabBoiler.TabVisible = True
        Else
            TabBoiler.TabVisible = False
        End If
        ' The chiller list is also marked termoautonomo from the heating centralization flag,
        ' exactly like the heating generators.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo) Then
            If ctrWizFrigo Is Nothing Then
                ctrWizFrigo = New ctrWizardImpianti_MacchineFrigorifere
                ctrWizFrigo.Dock = DockStyle.Fill
                TabFrigo.Controls.Add(ctrWizFrigo)
                If impianto.generatori_MacchineFrigo.Count = 0 Then impianto.generatori_MacchineFrigo.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_MacchineFrigo(impianto.generatori_MacchineFrigo.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizFrigo.Impianto = impianto
                ctrWizFrigo.New_Load()
            End If
            TabFrigo.TabVisible = True
        Else
            TabFrigo.TabVisible = False
        End If
        ' Gas or oil water heater tab. Its entries live in generatori_ScaldaAcqua_GasGasolio.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio) Then
            If ctrWizScaldaGas Is Nothing Then
                ctrWizScaldaGas = New ctrWizardImpianti_ScaldaAcquaGases
                ctrWizScaldaGas.Dock = DockStyle.Fill
                TabAcquaGas.Controls.Add(ctrWizScaldaGas)
                If impianto.generatori_ScaldaAcqua_GasGasolio.Count = 0 Then impianto.generatori_ScaldaAcqua_GasGasolio.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_ScaldaAcqua_GasGasolio(impianto.generatori_ScaldaAcqua_GasGasolio.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizScaldaGas.Impianto = impianto
                ctrWizScaldaGas.New_Load()
            End If
            TabAcquaGas.TabVisible = True
        Else
            TabAcquaGas.TabVisible = False
        End If
        ' Heat pump water heater tab, using generatori_ScaldaAcqua_pdc.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC) Then
            If ctrWizScaldaPDC Is Nothing Then
                ctrWizScaldaPDC = New ctrWizardImpianti_ScaldaAcquaPDCs
                ctrWizScaldaPDC.Dock = DockStyle.Fill
                TabAcquaPDC.Controls.Add(ctrWizScaldaPDC)
                If impianto.generatori_ScaldaAcqua_pdc.Count = 0 Then impianto.generatori_ScaldaAcqua_pdc.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_ScaldaAcqua_pdc(impianto.generatori_ScaldaAcqua_pdc.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizScaldaPDC.Impianto = impianto
                ctrWizScaldaPDC.New_Load()
            End If
            TabAcquaPDC.TabVisible = True
        Else
            TabAcquaPDC.TabVisible = False
        End If
        ' VRF/VRV tab; same create, seed, flag and load order as the boiler tab.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.VRFVRV) Then
            If ctrWizVRF Is Nothing Then
                ctrWizVRF = New ctrWizardImpianti_VRFs
                ctrWizVRF.Dock = DockStyle.Fill
                TabVRFVRV.Controls.Add(ctrWizVRF)
                If impianto.generatori_VRFVRV.Count = 0 Then impianto.generatori_VRFVRV.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.VRFVRV))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_VRFVRV(impianto.generatori_VRFVRV.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizVRF.Impianto = impianto
                ctrWizVRF.New_Load()
            End If
            TabVRFVRV.TabVisible = True
        Else
            TabVRFVRV.TabVisible = False
        End If
        ' Unlike the other heating blocks, termoautonomo is written only inside the seeding
        ' branch. An existing split list keeps the tipoimpianto of its last entry whatever the
        ' centralization flag says.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Split) Then
            If ctrWizSplit Is Nothing Then
                ctrWizSplit = New ctrWizardImpianti_Splits
                ctrWizSplit.Dock = DockStyle.Fill
                TabSplit.Controls.Add(ctrWizSplit)
                If impianto.generatori_Split.Count = 0 Then
                    impianto.generatori_Split.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Split))
                    If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                        impianto.generatori_Split(impianto.generatori_Split.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                    End If
                End If
                ctrWizSplit.Impianto = impianto
                ctrWizSplit.New_Load()
            End If
            TabSplit.TabVisible = True
        Else
            TabSplit.TabVisible = False
        End If
        ' Hybrid generator tab, working on generatori_ibridi.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Ibrido) Then
            If ctrWizIbrids Is Nothing Then
                ctrWizIbrids = New ctrWizardImpianti_Ibridi
                ctrWizIbrids.Dock = DockStyle.Fill
                TabIbridi.Controls.Add(ctrWizIbrids)
                If impianto.generatori_ibridi.Count = 0 Then impianto.generatori_ibridi.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Ibrido))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_ibridi(impianto.generatori_ibridi.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizIbrids.Impianto = impianto
                ctrWizIbrids.New_Load()
            End If
            TabIbridi.TabVisible = True
        Else
            TabIbridi.TabVisible = False
        End If
        ' Besides the usual steps, the primary-air editor gets fan-coil terminals forced on its
        ' last generator and also receives pSoloPDC.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria) Then
            If ctrWizAriaPrim Is Nothing Then
                ctrWizAriaPrim = New ctrWizardImpianti_AriaPrimarie
                ctrWizAriaPrim.Dock = DockStyle.Fill
                TabAriaP.Controls.Add(ctrWizAriaPrim)
                If impianto.generatori_AriaPrimaria.Count = 0 Then impianto.generatori_AriaPrimaria.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_AriaPrimaria(impianto.generatori_AriaPrimaria.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                '13/02/2023 c'è un impianto tipico del Piemonte con aria primaria e ventilconvettori VZ
                '        una particolare soluzione che non esisterà mai
                impianto.generatori_AriaPrimaria(impianto.generatori_AriaPrimaria.Count - 1).tipoTerminali = clWizardImpianti_Generatore.E_TERMINALI.VENTILCONVETTORIOFANCOIL
                ' Just above, tipoTerminali of the last primary-air generator is set to
                ' VENTILCONVETTORIOFANCOIL whenever the control is first built. This applies to an
                ' existing entry as well as a seed, and no centralization test is involved, so any
                ' other terminal type stored there is replaced before the editor loads.
                ctrWizAriaPrim.Impianto = impianto
                ' As with the all-air editor, pSoloPDC reaches this control only once, when it is
                ' created.
                ctrWizAriaPrim.SoloPDC = pSoloPDC
                ctrWizAriaPrim.New_Load()
            End If
            TabAriaP.TabVisible = True
        Else
            TabAriaP.TabVisible = False
        End If
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione) Then
            If ctrWizCoge Is Nothing Then
                ctrWizCoge = New ctrWizardImpianti_Cogeneratori
                ctrWizCoge.Dock = DockStyle.Fill
                TabCogen.Controls.Add(ctrWizCoge)
                If impianto.generatori_Cogeneratori.Count = 0 Then impianto.generatori_Cogeneratori.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione))
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then
                    impianto.generatori_Cogeneratori(impianto.generatori_Cogeneratori.Count - 1).tipoimpianto = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo
                End If
                ctrWizCoge.Impianto = impianto
                ctrWizCoge.New_Load()
            End If
            TabCogen.TabVisible = True
        Else
            TabCogen.TabVisible = False
        End If
        ' Solar thermal differs from the other kinds. Creation and seeding happen once, but
        ' Registra, the Impianto assignment and New_Load run on every call while the kind is
        ' chosen. The solar editor therefore reloads each time Aggiorna runs. No termoautonomo
        ' flag is written for solar generators.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.SolareTermico) Then
            If ctrWizSolT Is Nothing Then
                ctrWizSolT = New ctrWizardImpianti_SolareTermici
                ctrWizSolT.Dock = DockStyle.Fill
                TabSolT.Controls.Add(ctrWizSolT)
                If impianto.generatori_SolareTermico.Count = 0 Then impianto.generatori_SolareTermico.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.SolareTermico))
                ' This assignment is repeated after Registra below, so the reload always uses
                ' whatever impianto holds at that moment.
                ctrWizSolT.Impianto = impianto
            End If
            ' Registra runs before the solar editor reloads, so anything it writes into impianto
            ' is already there when New_Load reads it.
            Registra()
            ctrWizSolT.Impianto = impianto
            ctrWizSolT.New_Load()
            TabSolT.TabVisible = True
        Else
            TabSolT.TabVisible = False
        End If
        ' Photovoltaic goes back to the create-once pattern: the editor loads only when first
        ' built. Like solar thermal, it gets no termoautonomo flag.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico) Then
            If ctrWizSolV Is Nothing Then
                ctrWizSolV = New ctrWizardImpianti_SolareFotovoltaici
                ctrWizSolV.Dock = DockStyle.Fill
                TabSolV.Controls.Add(ctrWizSolV)
                If impianto.generatori_SolareFotovoltaico.Count = 0 Then impianto.generatori_SolareFotovoltaico.Add(New clWizardImpianti_Generatore(clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico))
                ctrWizSolV.Impianto = impianto
                ctrWizSolV.New_Load()
            End If
            TabSolV.TabVisible = True
        Else
            TabSolV.TabVisible = False
        End If
        ' Cleared once a full pass has run. Nothing in this method sets it back to True, so it
        ' stays False on later calls.
        pPrimoPassaggio = False
        ' Selects the first visible page in TabPages order, skipping TabVuota. Example: with only
        ' boilers and photovoltaic chosen, TabCaldaie and TabSolV are visible, and whichever comes
        ' first in the collection is selected. If no chosen page is visible, the current selection
        ' stays as it is.
        For Each tb As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControl1.TabPages
            If tb.TabVisible Then
                ' Read as (tb Is TabVuota) = False, so it is true for any page other than
                ' TabVuota.
                If tb Is TabVuota = False Then
                    ' Tag holds "A" only while SelectedTab is being assigned. Code run by the
                    ' selection change can read that value during this switch, and Tag returns to
                    ' an empty string right after.
                    TabControl1.Tag = "A"
                    TabControl1.SelectedTab = tb
                    TabControl1.Tag = ""
                    ' Stops at the first match, so at most one selection change is made per call.
                    Exit For
                End If
            End If
        Next
    End Sub

End Class
