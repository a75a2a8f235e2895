' Drives the emission-system section of a zone's heating control. It fills the description, height
' and fan combos for the plant typology held in pTipologiaSI, shows or hides panels, and resizes
' the expandable containers to fit whichever panels are visible. It also computes the auxiliary
' electric power shown in txtPotenzaAusiliari_11300. ControlloPossibilita_AusiliariElettrici
' parses the description combos' text back into enums, so it relies on the lists CaricaCombo
' loads; it then fills the air-flow combo and calls CalcolaPotenzeAusiliari_11300, which maps the
' selected air-flow index to a power. Throughout, the height combo's first entry selects the
' Hminore4 lists and enums, and any other entry selects the Hmaggiore4 ones.
Imports TERMOLOG.Archivi
Partial Public Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl
#Region "Variabili Private"
    ''' <summary>
    ''' Change tracker for the control's inputs; its IsDataChanged flag is one of the two sources
    ''' read by Modificato.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

#End Region

#Region "Controlli"
#End Region

#Region "Variabili Proprietà"

    ''' <summary>
    ''' True when either the listener has seen a data change or pModificato has been set, so either
    ''' source alone marks the zone as modified.
    ''' </summary>
    ReadOnly Property Modificato() As Boolean
        Get
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

#End Region

#Region "Fuznioni Private"
    ''' <summary>
    ''' Sets visibility for the wall-panel, insulated-wall-radiator and apply-to-all panels from the
    ''' current emission selection, relabels the terminal grid column to match, and resizes
    ''' ExpandablePanel_H when it is expanded.
    ''' </summary>
    Private Sub Pannelli()
        ' Any failing statement is skipped and execution continues with the next one, so a missing
        ' control or grid cell does not stop the remaining layout steps.
        On Error Resume Next

        PanelPannelli_Visible = False 'PanelPannelli non e' sempre visibile

        Dim IsABool As Boolean = False
        Dim IsAbool2 As Boolean = False
        ' The apply-to-all panel appears only when the building has more than one zone.
        IsAbool2 = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)

        ' Index 0 is the first height entry ("4" as loaded by CaricaCombo), which routes to the
        ' Hminore4 enum; every other height uses pSelezione_Hmaggiore4.
        If cmbHLocale_11300.SelectedIndex = 0 Then
            Select Case pSelezione_Hminore4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_aria_a_pannello_parete,
                     cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete,
                     cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete
                    PanelPannelli_Visible = True
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                    ' Flags the panel for radiators on an insulated external wall; it is mutually
                    ' exclusive with the wall-panel case because each Select Case picks one
                    ' branch.
                    IsABool = True
            End Select
        Else
            Select Case pSelezione_Hmaggiore4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Anta_Riscaldanti_acqua
                    PanelPannelli_Visible = True
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                    IsABool = True
            End Select
        End If

        PanelPannelli.Visible = PanelPannelli_Visible
        PanelRadiatoriPareteEsternaIsolata.Visible = IsABool
        PanelApplicaATutti.Visible = IsAbool2


        'impostazione titolo colonna
        If PanelPannelli_Visible Then
            ' With wall panels the column holds a surface, otherwise a number of elements, so the
            ' header follows PanelPannelli_Visible.
            GridTerminali.Item(0, 6).Text = My.Resources.Sup_m
        Else
            GridTerminali.Item(0, 6).Text = My.Resources.N_elem
        End If


        ' pannello unico
        If ExpandablePanel_H.Expanded = True Then
            ' Height priority is fixed: the multi-zone layout wins, then wall panels, then
            ' insulated-wall radiators, else the base locale panel; e.g. with two zones the height
            ' always reaches chkEmissione_Tutte even if wall panels are shown.
            If IsAbool2 = True Then
                ExpandablePanel_H.Height = PanelApplicaATutti.Top + chkEmissione_Tutte.Bottom + ExpandablePanel_H.TitleHeight
            Else

                If PanelPannelli_Visible = True Then
                    ExpandablePanel_H.Height = PanelPannelli.Top + Panel1.Bottom + ExpandablePanel_H.TitleHeight
                Else
                    If IsABool Then
                        ExpandablePanel_H.Height = PanelRadiatoriPareteEsternaIsolata.Top + Check1_11300.Bottom + ExpandablePanel_H.TitleHeight
                    Else
                        ExpandablePanel_H.Height = PanelLocaliHMin4m.Height + Panel4.Bottom + ExpandablePanel_H.TitleHeight
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the hydronic-only terminal controls only for the Idronico typology and, when the
    ''' container is expanded, sizes it to end at the last visible block.
    ''' </summary>
    Private Sub PannelliTerminale()
        On Error Resume Next
        'quando cambia tipologia si. nasconde o visualizza i pannelli con i dati del terminale
        Panel_TerminaliEmissione_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        ChkRicavaDaTerminaliEmissione_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        PanelTemperature_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

        ' caso totalmente espanso
        If ExpandablePanel_TerminaliEmissione.Expanded = True Then
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
                ' The extra 10 pixels leave a margin below PanelTerminali inside the expanded
                ' container.
                ExpandablePanel_TerminaliEmissione.Height = Panel_TerminaliEmissione_Idronico.Top + PanelTerminali.Bottom + ExpandablePanel_TerminaliEmissione.TitleHeight + 10
            Else
                ' For non-hydronic typologies the hydronic panels are hidden, so the height stops
                ' at PanelFiEDes.
                ExpandablePanel_TerminaliEmissione.Height = PanelFiEDes.Bottom + ExpandablePanel_TerminaliEmissione.TitleHeight
            End If
        End If

    End Sub

    ''' <summary>
    ''' Forces the auxiliary power to 0 for emission systems that do not allow electric auxiliaries.
    ''' </summary>
    Private Sub AusiliariElettrici_NonPermessi()
        On Error Resume Next
        txtPotenzaAusiliari_11300.Value = 0
    End Sub

    ''' <summary>
    ''' Decides whether the chosen emission system allows electric auxiliaries, loads the matching
    ''' air-flow choices, recomputes the power, then shows and sizes the auxiliaries container for
    ''' the aeraulic and humidification sub-panels.
    ''' </summary>
    Private Sub ControlloPossibilita_AusiliariElettrici()
        On Error Resume Next
        Dim pPermesso As Boolean
        ' permette di mostrare o nascondre a seconda della possibilita' la potenza ausiliari
        If cmbHLocale_11300.SelectedIndex = 0 Then
            ' The permission depends on both the typology and the description parsed from the
            ' combo text, so an empty or unmatched text depends on how DaStringAEnum treats it.
            pPermesso = cl_Ramificazione_H.SistemaDiEmissione_Hminore4_Permette_AusiliariElettriciEmissione_2013(pTipologiaSI, cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaStringAEnum(cmbDescrizione_Minore4.Text))
            If pPermesso Then 'carica le cifre
                cmbPortataAria_11300.Items.Clear()
                cmbPortataAria_11300.Items.Add(My.Resources.Fino_a_200_m_h)
                cmbPortataAria_11300.Items.Add(My.Resources.Da_200_a_400_m_h)
                cmbPortataAria_11300.Items.Add(My.Resources.Da_400_a_600_m_h)
                ' Selecting index 0 makes the following calculation yield 40 (the "up to 200"
                ' range) until the user changes the flow.
                cmbPortataAria_11300.SelectedIndex = 0
                CalcolaPotenzeAusiliari_11300()
            Else 'azzera il valore della potenza aussiliaria
                AusiliariElettrici_NonPermessi()
            End If
        Else
            pPermesso = cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_Permette_AusiliariElettriciEmissione_2013(pTipologiaSI, cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaStringAEnum(cmbDescrizione_Maggiore4.Text))
            If pPermesso Then 'carica le cifre
                cmbPortataAria_11300.Items.Clear()
                ' The item list is chosen from pSelezione_Hmaggiore4, while the permission above
                ' comes from the combo text.
                Select Case pSelezione_Hmaggiore4
                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_aerotermi_canalizzati, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                        cmbPortataAria_11300.Items.Add(My.Resources.Fino_a_200_m_h)
                        cmbPortataAria_11300.Items.Add(My.Resources.Da_200_a_400_m_h)
                        cmbPortataAria_11300.Items.Add(My.Resources.Da_400_a_600_m_h)
                        cmbPortataAria_11300.SelectedIndex = 0
                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerot_riscalda_gassoso
                        ' Six flow values; their indices 0 to 5 map one-to-one to the powers in
                        ' CalcolaPotenzeAusiliari_11300.
                        cmbPortataAria_11300.Items.Add("1500")
                        cmbPortataAria_11300.Items.Add("2500")
                        cmbPortataAria_11300.Items.Add("3000")
                        cmbPortataAria_11300.Items.Add("4000")
                        cmbPortataAria_11300.Items.Add("6000")
                        cmbPortataAria_11300.Items.Add("8000")
                        cmbPortataAria_11300.SelectedIndex = 0
                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_acquaAltaTemperatura
                        ' Here the list stays empty, so the following calculation finds no
                        ' matching case and also writes 0; any other permitted selection not
                        ' listed above likewise leaves the combo empty and the power at 0.
                        AusiliariElettrici_NonPermessi()
                End Select
                CalcolaPotenzeAusiliari_11300()
            Else 'azzera il valore della potenza aussiliaria
                AusiliariElettrici_NonPermessi()
            End If
        End If

        ' CalcolaPotenzeAusiliari_11300 may already have set this visibility in the Hmaggiore4
        ' branch; it is assigned again here from pPermesso.
        ExpandablePanel_AusiliariElettrici.Visible = pPermesso
        If pPermesso Then
            Dim IsAeraulico As Boolean = True
            Dim IsAcqua As Boolean = True
            'le umidificazione non son prevista nell'impianto misto acqua-aria. le scegliendo dall'archivio impianti S,C,V recupera sempre false
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto AndAlso DirectCast(ClGlobal.edificio.SistemiImpiantistici_H.Find(pRamificazioneH.GUID_SI), cl_SistemaImpiantistico).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                IsAeraulico = False
            End If
            ' Humidification auxiliaries appear only for a Misto plant in a zone with locali that
            ' has humidification, so the initial True is always replaced.
            If pZonaConLocali IsNot Nothing AndAlso pZonaConLocali.boolUmidificazione_Presente AndAlso pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto Then
                IsAcqua = True
            Else
                IsAcqua = False
            End If
            PanelAux.Visible = IsAeraulico
            PanelAusiliariElettrici_Aria_Umidificazione.Visible = IsAcqua

            ' When neither sub-panel applies, the container is hidden even though auxiliaries are
            ' permitted.
            If (Not IsAeraulico) AndAlso (Not IsAcqua) Then
                ExpandablePanel_AusiliariElettrici.Visible = False
            Else
                ' si rimpiciolisce l'espandiblePanel_contenitore. con i soli panel visibili
                If IsAcqua Then
                    ' The humidification panel sits lowest, so when visible the height runs to
                    ' txtWind plus a 10-pixel margin; otherwise it stops at PanelAux.
                    ExpandablePanel_AusiliariElettrici.Height = PanelAusiliariElettrici_Aria_Umidificazione.Top + txtWind.Bottom + ExpandablePanel_AusiliariElettrici.TitleHeight + 10
                Else
                    ExpandablePanel_AusiliariElettrici.Height = PanelAux.Bottom + ExpandablePanel_AusiliariElettrici.TitleHeight
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Maps the selected air-flow index to a fixed auxiliary power and writes it to
    ''' txtPotenzaAusiliari_11300, choosing the table from the height branch and, above 4, from
    ''' pSelezione_Hmaggiore4.
    ''' </summary>
    Private Sub CalcolaPotenzeAusiliari_11300()
        On Error Resume Next

        ' Starts at 0, so an index with no case, such as -1 after the list is cleared, or a system
        ' without permission writes 0.
        Dim pota4 As Double = 0
        If cmbHLocale_11300.SelectedIndex = 0 Then 'Dim piccola come da colonna 1 prospetto 4
            ' Recomputes the permission from the combo text instead of the panel's Visible state,
            ' which ControlloPossibilita_AusiliariElettrici assigns only after calling this method
            ' and which also reads False while any parent control is hidden.
            If cl_Ramificazione_H.SistemaDiEmissione_Hminore4_Permette_AusiliariElettriciEmissione_2013(pTipologiaSI, cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaStringAEnum(cmbDescrizione_Minore4.Text)) Then
                ' Example: the "200 to 400" entry is index 1, which gives 50.
                Select Case cmbPortataAria_11300.SelectedIndex
                    Case 0 '               fino a 200 
                        pota4 = 40
                    Case 1 ' 200-400
                        pota4 = 50
                    Case 2 ' 400-600
                        pota4 = 60
                End Select
            End If
        Else
            ' The permission is assigned to the container's visibility and then tested on the next
            ' line.
            ExpandablePanel_AusiliariElettrici.Visible = cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_Permette_AusiliariElettriciEmissione_2013(pTipologiaSI, cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaStringAEnum(cmbDescrizione_Maggiore4.Text))
            If ExpandablePanel_AusiliariElettrici.Visible Then
                Select Case pSelezione_Hmaggiore4
                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_aerotermi_canalizzati, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                        Select Case cmbPortataAria_11300.SelectedIndex
                            Case 0 '               fino a 200 
                                pota4 = 40
                            Case 1 ' 200-400
                                pota4 = 50
                            Case 2 ' 400-600
                                pota4 = 60
                        End Select
                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerot_riscalda_gassoso
                        Select Case cmbPortataAria_11300.SelectedIndex
                            ' Example: choosing "4000" selects index 3, which gives 350.
                            Case 0 ' 1500
                                pota4 = 90
                            Case 1 ' 2500
                                pota4 = 170
                            Case 2 ' 3000
                                pota4 = 250
                            Case 3 ' 4000
                                pota4 = 350
                            Case 4 ' 6000
                                pota4 = 700
                            Case 5 ' 8000
                                pota4 = 900
                        End Select
                End Select
            End If
        End If
        ' The value is written even when it is 0, which clears any earlier power.
        txtPotenzaAusiliari_11300.Value = pota4

    End Sub

    ''' <summary>
    ''' Fills the combos whose contents depend on the typology, rebuilding each description list
    ''' only when its item count differs from the count expected for the current typology.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        Dim aggiorna As Boolean
        'clocal
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico AndAlso cmbDescrizione_Minore4.Items.Count <> 7 Then
            aggiorna = True
        End If
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto AndAlso cmbDescrizione_Minore4.Items.Count <> 1 Then
            aggiorna = True
        End If
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico AndAlso cmbDescrizione_Minore4.Items.Count <> 8 Then
            aggiorna = True
        End If
        If aggiorna Then
            ' BeginUpdate and EndUpdate bracket the refill so the combo repaints once; Clear also
            ' drops the current selection.
            cmbDescrizione_Minore4.BeginUpdate()
            cmbDescrizione_Minore4.Items.Clear()
            Select Case pTipologiaSI
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_aria_a_pannello_parete))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete))

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori))
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Stufa_camino))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_aria_a_pannello_parete))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete))
                    cmbDescrizione_Minore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata))
            End Select
            cmbDescrizione_Minore4.EndUpdate()
        End If

        'Hmaggiore
        aggiorna = False
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico AndAlso cmbDescrizione_Maggiore4.Items.Count <> 7 Then
            aggiorna = True
        End If
        ' Expected counts for the Hmaggiore4 list are 7 for Idronico, 3 for Misto and 9 for
        ' Aeraulico, matching the items added below.
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto AndAlso cmbDescrizione_Maggiore4.Items.Count <> 3 Then
            aggiorna = True
        End If
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico AndAlso cmbDescrizione_Maggiore4.Items.Count <> 9 Then
            aggiorna = True
        End If
        If aggiorna Then

            cmbDescrizione_Maggiore4.BeginUpdate()
            cmbDescrizione_Maggiore4.Items.Clear()
            Select Case pTipologiaSI
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_aerotermi_canalizzati))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Anta_Riscaldanti_acqua))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile))
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto

                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_acquaAltaTemperatura))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerot_riscalda_gassoso))
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerot_riscalda_gassoso))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Anta_Riscaldanti_acqua))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile))
                    cmbDescrizione_Maggiore4.Items.Add(cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_acquaAltaTemperatura))
            End Select
            cmbDescrizione_Maggiore4.EndUpdate()
        End If

        ' altri combo
        If cmbHLocale_11300.Items.Count = 0 Then
            cmbHLocale_11300.BeginUpdate()
            cmbHLocale_11300.Items.Clear()
            cmbHLocale_11300.Items.Add("4")
            cmbHLocale_11300.Items.Add("6")
            cmbHLocale_11300.Items.Add("10")
            cmbHLocale_11300.Items.Add("14")
            cmbHLocale_11300.EndUpdate()
        End If
        ' Also filled only once, with the two fan operating modes.
        If cmbVentilatore_11300.Items.Count = 0 Then
            cmbVentilatore_11300.BeginUpdate()
            cmbVentilatore_11300.Items.Clear()
            cmbVentilatore_11300.Items.Add(My.Resources.Sempre_in_funzione)
            cmbVentilatore_11300.Items.Add(My.Resources.Funzionamento_intermittente_co)
            cmbVentilatore_11300.EndUpdate()
        End If

    End Sub
#End Region

End Class
