' Lays out the biomass generator control to match the generator held in istanzaGeneratore: its
' calculation method (Semplificato, Analitico_B2 or Analitico_B3), its service (H, W, HW or C) and
' the thermal plant it belongs to in Edificio. SettaForm first calls BringToFront_SendToBack to
' show, hide and expand the panels. It then sets the export-file frame flags, fills the
' generator-type and fuel combos, and shows or removes the hot-water priority controls. Next it
' calls VisualizzaGeneratore, and last it forces a few controls on. Both methods use On Error
' Resume Next, so a failing statement is skipped and the remaining steps still run.
Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

    Private Sub BringToFront_SendToBack()

        On Error Resume Next

        ' The polyvalent panel starts visible and is hidden only if every lookup below succeeds.
        ' If the plant or its heating system is not found, the panel stays visible.
        ExpandablePanelPolivalente.Visible = True

        If progettoCorrente.OttimizzaCalcoloPolivalenti = True Then
            Dim CentraleTermica = Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza)
            If CentraleTermica IsNot Nothing Then
                Dim SI_H = Edificio.SistemiImpiantistici_H.Find(CentraleTermica.GUID_SI_H)
                If SI_H IsNot Nothing Then
                    ' With polyvalent optimisation on, a heating system that is direct or aeraulic
                    ' hides the polyvalent panel.
                    If SI_H.IsDiretto = True OrElse SI_H.IsAeraulico = True Then
                        ExpandablePanelPolivalente.Visible = False
                    End If
                End If
            End If
        End If

        ' The simplified panels and the detailed panel are mutually exclusive. For example,
        ' Analitico_B2 hides both simplified panels and shows ExpandablePanelDettagli, with
        ' FrameB2 but not FrameB3.
        ExpandablePanelDettagliSemplificato.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)
        ExpandablePanelInstallazione.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)
        ExpandablePanelDettagli.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)

        FrameB2.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2)
        FrameB3.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3)
        ' The losses panel belongs to the B3 method only, so it is hidden for Semplificato and B2.
        ExpandablePanelPerdite.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3)

        ExpandablePanelCaratteristiche.Expanded = True
        ExpandablePanelDettagli.Expanded = True
        ' The details panel gets a fixed height of 355 right after it is expanded.
        ExpandablePanelDettagli.Height = 355
        ExpandablePanelDettagliSemplificato.Expanded = True
        ExpandablePanelInstallazione.Expanded = True
        ExpandablePanelPolivalente.Expanded = True
        ExpandablePanelPerdite.Expanded = True

    End Sub

    Private Sub SettaForm()
        On Error Resume Next

        BringToFront_SendToBack()

        '*********************************************************
        'TEMPERATURE DI MANDATA RITORNO IN ESPORTA FILE
        '*********************************************************
        Select Case istanzaGeneratore.Servizio
            ' Heating-only and hot-water-only generators always show the supply and return
            ' temperatures. Combined HW shows them only under the simplified method. Service C
            ' assigns nothing here, so the flag keeps whatever value it already had.
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                FrameTMandata_Ritorno_Visible = True
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                FrameTMandata_Ritorno_Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                'Nulla... rimane False 
        End Select

        '*********************************************************
        'TEMPERATURE DI PRELIEVO E MISCELATA PER ACS IN ESPORTA FILE
        '*********************************************************
        Select Case istanzaGeneratore.Servizio
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                FrameTACS_B2_B3_Visible = False
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                ' The draw-off and mixed hot-water temperatures appear for W and HW only under the
                ' analytic methods. H always clears the flag, and C leaves it unchanged.
                FrameTACS_B2_B3_Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                FrameTACS_B2_B3_Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato)
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
        End Select

        ' The type list is cleared and rebuilt on every call, so its entries, and the meaning of
        ' each index, depend on the current method: five simplified types, three for B2 and four
        ' for B3.
        cmbTipoGeneratore.Items.Clear()

        Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
            Case Termolog.Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato

                cmbTipoGeneratore.Items.Add("Termocamini, termostufe e termocucine a biomassa a caricamento manuale")
                cmbTipoGeneratore.Items.Add("Generatori di calore a biomassa a caricamento manuale aspirati e con ventilatore")
                cmbTipoGeneratore.Items.Add("Generatori di calore a biomassa a caricamento automatico con ventilatore")
                cmbTipoGeneratore.Items.Add("Generatori di calore a biomassa a condensazione a caricamento automatico con ventilatore")
                cmbTipoGeneratore.Items.Add("Caminetti, inserti a focolare chiuso, stufe e cucine a caricamento manuale")

            Case Termolog.Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2

                cmbTipoGeneratore.Items.Add("Generatore standard")
                cmbTipoGeneratore.Items.Add("Generatore a bassa temperatura")
                cmbTipoGeneratore.Items.Add("Generatore a condensazione")

            Case Termolog.Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3

                cmbTipoGeneratore.Items.Add("Generatore standard monostadio")
                cmbTipoGeneratore.Items.Add("Generatore standard multistadio")
                cmbTipoGeneratore.Items.Add("Generatore a condensazione monostadio")
                cmbTipoGeneratore.Items.Add("Generatore a condensazione multistadio")

        End Select

        ' Selects the first entry of the list just built. VisualizzaGeneratore, which runs later,
        ' may change the selection.
        cmbTipoGeneratore.SelectedIndex = 0

        'Visualizzo PanelPn_Casi_Priorita_ACS solo se hw attivo
        Dim CentraleTermica As Archivi.cl_CentraleTermica = Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza)
        ' Under On Error Resume Next, the three priority panels and the hot-water power tab follow
        ' this plant flag.
        If CentraleTermica.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
            PanelPnCasiPrioritaACS_SEMP.Visible = True
            PanelPnCasiPrioritaACS_B2Nominale.Visible = True
            PanelPnCasiPrioritaACS_B2Intermedia.Visible = True
            ' The Contains check keeps the tab from being added twice when SettaForm runs again.
            If Not TabControlPotenze.TabPages.Contains(TabPagePotenzeACS) Then TabControlPotenze.TabPages.Add(TabPagePotenzeACS)
        Else
            PanelPnCasiPrioritaACS_SEMP.Visible = False
            PanelPnCasiPrioritaACS_B2Nominale.Visible = False
            PanelPnCasiPrioritaACS_B2Intermedia.Visible = False
            ' The hot-water power page is removed rather than hidden. The True branch adds it
            ' back when it is missing.
            TabControlPotenze.TabPages.Remove(TabPagePotenzeACS)
        End If


        ' Fills the fuel combo with the TUTTI_FONDAMENTALI set of fuels.
        TERMOLOG.Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, TERMOLOG.Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.TUTTI_FONDAMENTALI)


        ' Runs after both combos have been filled, so it works on the lists built above.
        VisualizzaGeneratore()

        ' These run after VisualizzaGeneratore, so whatever it set for these controls is
        ' overridden: the B3 fields stay enabled, and the condensation group and fuel picture stay
        ' visible.
        txtB3_kaf.Enabled = True
        txtB3_kbr.Enabled = True

        GroupBox_Condensazione.Visible = True
        pctComb.Visible = True

    End Sub


End Class
