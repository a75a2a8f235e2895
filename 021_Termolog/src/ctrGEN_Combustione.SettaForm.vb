' Lays out the combustion-generator editor for the current istanzaGeneratore. Which panels, frames
' and fields show depends on its service, on its MetodoCalcolo_GeneratoreDiRelazione value (0, 1
' or 2), on Prospetto31_ACS, and on the project's Lombardy, certification-only and SuperBonus
' flags. SettaForm first calls BringToFront_SendToBack to pick the visible panel set and expand
' most panels. It then sets the temperature fields, reloads the generator-type list and resets the
' selection to the first entry. SistemaPannelli separately sizes each expanded panel to reach just
' below its lowest relevant control. All three methods continue past failing statements through On
' Error Resume Next.
Imports Termolog.Archivi.Edificio
Imports RensaTra.MyInterfaccia
Imports TERMOLOG.Archivi
Imports RensaTra.Matematica
Imports TERMOLOG.Computi.Termotecnico
Imports TERMOLOG.Computi
Imports LibraryEvidenzia
Imports TERMOLOG.Solare

Imports LibraryEvidenzia.funzioni_comuni
Imports RensaTra

Imports TERMOLOG.Archivi.clGeneratoreBase
Imports TERMOLOG.Archivi.clGeneratoreBase_XML



Partial Public Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Recomputes the heights of expanded panels only; a collapsed panel keeps its size. Most
    ''' heights follow the pattern title height plus a control's Bottom plus a 10 pixel margin, e.g.
    ''' TitleHeight 26 and Bottom 300 give 336.
    ''' </summary>
    Private Sub SistemaPannelli()
        On Error Resume Next
        ' Every branch below reads the generator or its central plant, so nothing is resized
        ' before a generator is assigned.
        If istanzaGeneratore Is Nothing Then Exit Sub


        ' Batches the height changes into one layout pass; because errors resume at the next
        ' statement, ResumeLayout at the end is still reached.
        SuspendLayout()

        If ExpandablePanelCaratteristicheGenerali.Expanded Then
            ' Central plants flagged boolUTA end the panel at the UTA circuit button, others at
            ' the storage auxiliary-circuit button.
            If Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).boolUTA = False Then
                ExpandablePanelCaratteristicheGenerali.Height = ExpandablePanelCaratteristicheGenerali.TitleHeight + btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Bottom + 10
            Else
                ExpandablePanelCaratteristicheGenerali.Height = ExpandablePanelCaratteristicheGenerali.TitleHeight + btnCircuitoGeneratoreUTA.Bottom + 10
            End If

        End If


        If ExpandablePanelDettagliTecnici.Expanded Then
            ' Shown by default and hidden only in the certification-only Lombardy case below, when
            ' the generator is neither modulating nor in the ACS-priority case.
            lockPn_Semp.Visible = True

            ' Full projects or SuperBonus show down to the seasonal efficiency panel;
            ' certification-only outside Lombardy stops at PanelPnSempW; certification-only in
            ' Lombardy stops at the nominal panel with a larger 35 pixel margin.
            If Not ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonus Then
                ExpandablePanelDettagliTecnici.Height = ExpandablePanelDettagliTecnici.TitleHeight + PanelPnSempEtaS.Bottom + 10
            ElseIf Not progettoCorrente.IsLombardia Then
                ExpandablePanelDettagliTecnici.Height = ExpandablePanelDettagliTecnici.TitleHeight + PanelPnSempW.Bottom + 10
            Else

                ExpandablePanelDettagliTecnici.Height = ExpandablePanelDettagliTecnici.TitleHeight + PanelPnSempNominale.Bottom + 35
                lockPn_Semp.Visible = (chkModulante.Checked OrElse PanelPnCasiPrioritaACS_SEMP.Visible)

            End If


        End If

        If ExpandablePanelInstallazione.Expanded Then
            ' Uses a short fixed height from index 4 upward; with the method 0 list, indices 4 to
            ' 6 are the hot-air generator entries.
            If cmbTipoGeneratore.SelectedIndex >= 4 Then
                ExpandablePanelInstallazione.Height = 60
            Else
                ExpandablePanelInstallazione.Height = 170
            End If
        End If


        If ExpandablePanelPotenzaNominale.Expanded Then
            ExpandablePanelPotenzaNominale.Height = ExpandablePanelPotenzaNominale.TitleHeight + PanelPnEta_B2Nominale.Bottom + 10
        End If


        If ExpandablePanelPotenzaIntermedia.Expanded Then
            ' Sums the panel's Top and txtW_aux_Pint.Bottom before the title and margin, unlike
            ' the nominal panel, which uses a single Bottom.
            ExpandablePanelPotenzaIntermedia.Height = ExpandablePanelPotenzaIntermedia.TitleHeight + PanelPnEta_B2Intermedia.Top + txtW_aux_Pint.Bottom + 10
        End If

        If ExpandablePanelPotenzeAusiliari.Expanded Then
            ExpandablePanelPotenzeAusiliari.Height = ExpandablePanelPotenzeAusiliari.TitleHeight + PanelPotenzeAusiliari.Top + txtB3_kaf.Bottom + 10
        End If


        If ExpandablePanelRendimentiCondensazione.Expanded Then
            ' Indices 0 and 1 end at the seasonal-efficiency condensation panel, higher ones at
            ' the full condensation panel; here the title height is not added.
            If cmbTipoGeneratore.SelectedIndex < 2 Then
                ExpandablePanelRendimentiCondensazione.Height = PanelCondensazioneEtaS.Bottom + 10
            Else
                ExpandablePanelRendimentiCondensazione.Height = PanelCondensazione.Bottom + 10
            End If
        End If

        If ExpandablePanelProspetto31.Expanded Then
            ' Outside Lombardy the panel ends at the W sub-panel, in Lombardy at FrameProspetto31.
            If ClGlobal.prog.IsLombardia = False Then
                ExpandablePanelProspetto31.Height = PanelProspetto31W.Bottom + 10
            Else
                ExpandablePanelProspetto31.Height = FrameProspetto31.Bottom + 10
            End If
        End If

        ResumeLayout()

    End Sub

    ''' <summary>
    ''' Picks the visible panel set. In Prospetto31_ACS mode only the Prospetto31 panel stays among
    ''' those listed; otherwise method 0 shows installation and technical details, 1 shows the B2,
    ''' no-load, intermediate and nominal power panels, and 2 shows losses, condensation efficiency
    ''' and auxiliary powers.
    ''' </summary>
    Private Sub BringToFront_SendToBack()
        On Error Resume Next

        'per lo SFx
        If Prospetto31_ACS = True Then
            ExpandablePanelProspetto31.Visible = True
            ExpandablePanelDettagliTecnici.Visible = False
            ExpandablePanelB2.Visible = False

            ExpandablePanelInstallazione.Visible = False
            ExpandablePanelPotenzaNominale.Visible = False
            ExpandablePanelPotenzaIntermedia.Visible = False
            ExpandablePanelPotenzaCaricoNullo.Visible = False
            ExpandablePanelPotenzeAusiliari.Visible = False
            ExpandablePanelRendimentiCondensazione.Visible = False
            ExpandablePanelPerdite.Visible = False
        Else
            ExpandablePanelProspetto31.Visible = False

            ExpandablePanelInstallazione.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 0)
            ExpandablePanelDettagliTecnici.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 0)

            ' la stampo comunque siano unicamente parti descrittive...
            ExpandablePanelB2.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 1)

            ExpandablePanelPotenzaCaricoNullo.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 1)
            ExpandablePanelPotenzaIntermedia.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 1)
            ExpandablePanelPotenzaNominale.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 1)

            ExpandablePanelPerdite.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 2)
            ExpandablePanelRendimentiCondensazione.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 2)
            ExpandablePanelPotenzeAusiliari.Visible = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 2)
        End If


        ' Forces nine panels expanded whatever their visibility, so a hidden panel reappears
        ' expanded; Prospetto31 and B2 are not touched here.
        ExpandablePanelCaratteristicheGenerali.Expanded = True
        ExpandablePanelPotenzeAusiliari.Expanded = True
        ExpandablePanelRendimentiCondensazione.Expanded = True
        ExpandablePanelPerdite.Expanded = True
        ExpandablePanelPotenzaIntermedia.Expanded = True
        ExpandablePanelPotenzaNominale.Expanded = True
        ExpandablePanelPotenzaCaricoNullo.Expanded = True
        ExpandablePanelDettagliTecnici.Expanded = True
        ExpandablePanelInstallazione.Expanded = True

        'Imposto l'obbligarieta nell'UBICAZIONE
        CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 0)


    End Sub

    ''' <summary>
    ''' Must run after istanzaGeneratore is set, since almost every step reads it;
    ''' BringToFront_SendToBack runs first so later height calculations see the final visibility.
    ''' </summary>
    Private Sub SettaForm()
        On Error Resume Next


        SuspendLayout()


        BringToFront_SendToBack()

        ' isCh is True for the H and HW services and stays False for W or any other value, since
        ' only the first matching Case runs.
        Dim isCh As Boolean
        Select Case istanzaGeneratore.Servizio
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, _
                Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                isCh = True
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                isCh = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 0)
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

        End Select

        ' isCH_ACS is False in Prospetto31_ACS mode and for H; for HW it is True only when the
        ' method is not 0; for W it stays False.
        Dim isCH_ACS As Boolean
        If Prospetto31_ACS = True Then
            isCH_ACS = False
        Else
            Select Case istanzaGeneratore.Servizio
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    isCH_ACS = False
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, _
                    Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    isCH_ACS = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> 0)
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
            End Select
        End If

        FrameTMandata_Ritorno.Visible = isCh


        ' Temperatures count as editable only when not diretto and either the project is in
        ' Lombardy or the method combo is past index 0. For example, diretto False, not Lombardy
        ' and index 0 give False: the fields stay enabled but unhighlighted, and the archive panel
        ' ends collapsed.
        Dim bEnabledModificaTemperature = ((Not diretto) AndAlso (ClGlobal.prog.IsLombardia OrElse cmbMetodoDiCalcolo.SelectedIndex > 0))
        With txtTMandataProgetto
            .Enabled = Not diretto
            .Highlighted = bEnabledModificaTemperature
        End With

        With txtTRitornoProgetto
            .Enabled = Not diretto
            .Highlighted = bEnabledModificaTemperature
        End With

        ' Unlike the supply and return fields, this one stays enabled even when diretto is set.
        With txtTeta_w_gn_w
            .Enabled = True
            .Highlighted = bEnabledModificaTemperature

        End With

        ' Expanded before its height is set below; only afterwards is it collapsed when
        ' temperatures are not editable.
        ExpandablePanelArchivio.Expanded = True

        FrameTACS_B2_B3.Visible = isCH_ACS

        If Prospetto31_ACS = True Then
            ExpandablePanelArchivio.Visible = False
        Else
            ExpandablePanelArchivio.Visible = True
            If isCH_ACS = True Then
                ' With the ACS frame visible the panel extends to that frame, otherwise to the
                ' supply/return frame.
                ExpandablePanelArchivio.Height = ExpandablePanelArchivio.TitleHeight + FrameTACS_B2_B3.Bottom + 10
            Else
                ExpandablePanelArchivio.Height = ExpandablePanelArchivio.TitleHeight + FrameTMandata_Ritorno.Bottom + 10
            End If
            ExpandablePanelArchivio.Expanded = bEnabledModificaTemperature

        End If


        ' Made visible first, then hidden again in the Else branch, so it ends visible only when
        ' the plant has the HW case with priority and instantaneous W production.
        Me.PnRiscAcs_B3_Visibile(True)

        If Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
            PanelPnCasiPrioritaACS_SEMP.Visible = True
            PanelPnCasiPrioritaACS_B2Nominale.Visible = True
            PanelPnCasiPrioritaACS_B2Intermedia.Visible = True
        Else
            PanelPnCasiPrioritaACS_SEMP.Visible = False
            PanelPnCasiPrioritaACS_B2Nominale.Visible = False
            PanelPnCasiPrioritaACS_B2Intermedia.Visible = False
            Me.PnRiscAcs_B3_Visibile(False)

        End If

        PanelProspetto31W.Visible = Not progettoCorrente.IsLombardia

        PanelPnSempW.Visible = Not progettoCorrente.IsLombardia
        PanelPnSempEta.Visible = (Not progettoCorrente.SoloCERTIFICAZIONE OrElse progettoCorrente.SuperBonus)

        ' Rebuilds the list on every call, so SelectedIndex meanings change with mode: three
        ' ACS-only entries in Prospetto31_ACS mode, otherwise seven, four or four entries for
        ' methods 0, 1 and 2.
        With cmbTipoGeneratore
            .Items.Clear()
            If (Prospetto31_ACS = True) Then
                .Items.Add("Generatore a gas di tipo istantaneo per sola produzione di acqua calda sanitaria")
                .Items.Add("Generatore a gas ad accumulo per sola produzione di acqua calda sanitaria")
                .Items.Add("Bollitore ad accumulo a fuoco diretto")

            Else
                Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
                    Case 0 ' Normale
                        .Items.Add("Generatore di calore atmosferici tipo B classificati **(2 stelle)")
                        .Items.Add("Generatore di calore a camera stagna tipo C per impianti autonomi classificati ***(3 stelle)")
                        .Items.Add("Generatore di calore a gas o gasolio, bruciatore ad aria soffiata o premiscelati, modulanti, classificati **(2 stelle)")
                        .Items.Add("Generatore di calore a gas a condensazione ****(4 stelle)")
                        .Items.Add("Generatore di aria calda a gas o gasolio funzionamento on-off con bruciatore ad aria soffiata o premiscelato, oppure a camera stagna con ventilatore di tipo B o C")
                        .Items.Add("Generatore di aria calda a gas o gasolio funzionamento bistadio o modulante con bruciatore ad aria soffiata o premisc., oppure a camera stagna con ventilatore di tipo B o C")
                        .Items.Add("Generatore di aria calda a gas a condensazione regolazione modulante aria gas")

                        ' Widens the drop-down to the room left in PanelNome when that exceeds
                        ' 100, capped to 850 above 1000. E.g. width 1200 and Left 200 give 990,
                        ' which is kept; width 1300 gives 1090, which becomes 850.
                        If Me.PanelNome.Width - 10 - cmbTipoGeneratore.Left > 100 Then .DropDownWidth = Me.PanelNome.Width - 10 - cmbTipoGeneratore.Left
                        If .DropDownWidth > 1000 Then .DropDownWidth = 850

                    Case 1 'Semp
                        .Items.Add("Generatore standard")
                        .Items.Add("Generatore a bassa temperatura")
                        .Items.Add("Generatore a condensazione a gas")
                        .Items.Add("Generatore a condensazione a gasolio")
                        .DropDownWidth = cmbTipoGeneratore.Width

                    Case 2
                        .Items.Add("Generatore standard monostadio")
                        .Items.Add("Generatore standard multistadio")
                        .Items.Add("Generatore a condensazione monostadio")
                        .Items.Add("Generatore a condensazione multistadio")
                        .DropDownWidth = cmbTipoGeneratore.Width
                End Select
            End If

            ' Resets the selection to the first entry, so the previous generator type is not
            ' carried over into the new list.
            .SelectedIndex = 0

        End With

        Mostra()

        PnMinMax_Semplificato_Visibile()

        EtaMinMax_Visibile()

        txtB3_kaf.Enabled = True
        txtB3_kbr.Enabled = True


        ' With the method 2 list, indices 2 and 3 are the condensing types, which show the
        ' condensation panel and highlight the 30% and 100% efficiency fields.
        Dim bVis = (cmbTipoGeneratore.SelectedIndex >= 2)
        PanelCondensazione.Visible = bVis
        lockB3_Eta.Visible = bVis

        txtB3_Eta30.Highlighted = bVis

        txtB3_Eta100.Highlighted = bVis

        ' Calls the resize handler directly with no event arguments so the layout is recomputed
        ' once all visibility changes are made.
        ctrGEN_Combustione_Resize(Me, Nothing)

        ' Scrolls to the archive panel and focuses it, then resets AutoScrollPosition so the view
        ' returns to the top-left.
        ScrollControlIntoView(ExpandablePanelArchivio)
        ExpandablePanelArchivio.Focus()
        AutoScrollPosition = New Drawing.Point(0, 0)

        ResumeLayout()


    End Sub


End Class
