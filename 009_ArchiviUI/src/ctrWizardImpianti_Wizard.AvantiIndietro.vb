' Drives the step-by-step navigation of the plant wizard and relays the spotlight show/hide events
' from every per-generator sub-control to the wizard's own listeners. pStep is the shared state:
' step 1 shows PanelScelta, step 2 PanelMain, step 3 PanelTabcontrol, and each later step up to
' pStepTot moves to the next visible tab of TabControl1. The forward handler validates the current
' step, saves it, increments pStep and then shows the new step. The back handler shows the panel
' for the step before the current one and only then decrements pStep. On the last step every
' visible tab's control saves its data, and Finito is raised only if all of them succeed.
Imports DevComponents.DotNetBar

Partial Public Class ctrWizardImpianti_Wizard
    Inherits UserControl

#Region "Eventi per gestione Spotlight"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can subscribe to their
    ''' mostraSpot/nascondiSpot events; ctrWizSolT is not listed in either of those clauses.
    ''' </summary>
    Private WithEvents ctrWizPDCgeo As ctrWizardImpianti_PDCGeotermiche
    Private WithEvents ctrWizCamStuf As ctrWizardImpianti_Camini
    Private WithEvents ctrWizTermoConv As ctrWizardImpianti_Termoconvettori
    Private WithEvents ctrWizRadEl As ctrWizardImpianti_TermoconvettoriElettrici
    Private WithEvents ctrWizArieCalde As ctrWizardImpianti_ArieCalde
    Private WithEvents ctrWizBiomasse As ctrWizardImpianti_Biomasse
    Private WithEvents ctrWizTelerisc As ctrWizardImpianti_Teleriscaldamenti
    Private WithEvents ctrWizBoilers As ctrWizardImpianti_Boilers
    Private WithEvents ctrWizScaldaGas As ctrWizardImpianti_ScaldaAcquaGases
    Private WithEvents ctrWizScaldaPDC As ctrWizardImpianti_ScaldaAcquaPDCs
    Private WithEvents ctrWizFrigo As ctrWizardImpianti_MacchineFrigorifere
    Private WithEvents ctrWizVRF As ctrWizardImpianti_VRFs
    Private WithEvents ctrWizCoge As ctrWizardImpianti_Cogeneratori
    Private WithEvents ctrWizIbrids As ctrWizardImpianti_Ibridi
    Private WithEvents ctrWizAriaPrim As ctrWizardImpianti_AriaPrimarie
    Private WithEvents ctrWizSplit As ctrWizardImpianti_Splits
    Private WithEvents ctrWizSolT As ctrWizardImpianti_SolareTermici
    Private WithEvents ctrWizSolV As ctrWizardImpianti_SolareFotovoltaici

    Public Property perAPESmart As Boolean
        Set(value As Boolean)

            ' MUST be set before value assignment to impianto
            pPerAPE = value

            impianto.perAPESmart = value

        End Set
        Get
            ' Returns the stored field, not the value held by impianto.
            Return pPerAPE
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Any one of the listed sub-controls raising mostraSpot is forwarded as this control's own
    ''' mostraSpot, so a parent needs to subscribe only once.
    ''' </summary>
    Private Sub mostraSpotl() Handles ctrWizCaldaie.mostraSpot, ctrWizTuttAria.mostraSpot, ctrWizPDC.mostraSpot,
        ctrWizPDCgeo.mostraSpot, ctrWizCamStuf.mostraSpot, ctrWizTermoConv.mostraSpot, ctrWizRadEl.mostraSpot,
        ctrWizArieCalde.mostraSpot, ctrWizBiomasse.mostraSpot, ctrWizTelerisc.mostraSpot, ctrWizBoilers.mostraSpot,
        ctrWizScaldaGas.mostraSpot, ctrWizScaldaPDC.mostraSpot, ctrWizFrigo.mostraSpot, ctrWizVRF.mostraSpot,
        ctrWizCoge.mostraSpot, ctrWizIbrids.mostraSpot, ctrWizAriaPrim.mostraSpot, ctrWizSplit.mostraSpot,
        ctrWizSolV.mostraSpot
        RaiseEvent mostraSpot()
    End Sub
    Private Sub nascondiSpotl() Handles ctrWizCaldaie.nascondiSpot, ctrWizTuttAria.nascondiSpot, ctrWizPDC.nascondiSpot,
        ctrWizPDCgeo.nascondiSpot, ctrWizCamStuf.nascondiSpot, ctrWizTermoConv.nascondiSpot, ctrWizRadEl.nascondiSpot,
        ctrWizArieCalde.nascondiSpot, ctrWizBiomasse.nascondiSpot, ctrWizTelerisc.nascondiSpot, ctrWizBoilers.nascondiSpot,
        ctrWizScaldaGas.nascondiSpot, ctrWizScaldaPDC.nascondiSpot, ctrWizFrigo.nascondiSpot, ctrWizVRF.nascondiSpot,
        ctrWizCoge.nascondiSpot, ctrWizIbrids.nascondiSpot, ctrWizAriaPrim.nascondiSpot, ctrWizSplit.nascondiSpot,
        ctrWizSolV.nascondiSpot
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click, btnIndietro1.Click

        ' An error in any statement below is skipped, so pStep is still decremented and the
        ' tooltips are still refreshed.
        On Error Resume Next

        ' When step 1 is skipped, pressing back on step 2 is handled as if on step 3: PanelMain
        ' stays in front, the back button is hidden, and the decrement below leaves pStep at 2.
        If saltaPassaggio() Then
            If pStep = 2 Then pStep = 3
        End If

        PanelgAIa.Visible = False
        PanelImggAIa.Visible = False

        ' Cases are tested in order and the first true one wins; each case reads the current step
        ' and shows the previous one.
        Select Case True
            Case pStep = 3

                PanelMain.BringToFront()
                PanelScelta.SendToBack()
                PanelTabcontrol.SendToBack()
                btnIndietro.Enabled = Not saltaPassaggio()
                btnIndietro.Visible = btnIndietro.Enabled

                PanelImggAIa.Visible = (saltaPassaggio() OrElse perAPESmart)
                PanelgAIa.Visible = (saltaPassaggio() AndAlso perAPESmart)

            Case pStep = 2

                PanelScelta.BringToFront()
                PanelTabcontrol.SendToBack()
                PanelMain.SendToBack()

                btnAvanti.Enabled = True
                btnIndietro.Enabled = False
                btnIndietro.Visible = btnIndietro.Enabled

                PanelgAIa.Visible = perAPESmart
                PanelImggAIa.Visible = perAPESmart

            ' Only steps above 3 reach here, since steps 2 and 3 are caught first; these steps map
            ' one-to-one to tab pages.
            Case pStep <= pStepTot

                ' At index 0 there is no earlier tab, so the selection stays as it is.
                If TabControl1.SelectedIndex > 0 Then

                    With TabControl1
                        ' Cerca la prima pagina prima in posizione precedente a quella selezionata
                        For i = .SelectedIndex - 1 To 0 Step -1
                            If .TabPages(i).TabVisible Then
                                ' Tag holds "A" only while the selection is changed from here and
                                ' is cleared straight after, which marks the change as
                                ' button-driven for anything that reads it during the change.
                                .Tag = "A"

                                .SelectedIndex = i
                                .SelectedTab = .TabPages(i)

                                .Tag = ""

                                Exit For
                            End If
                        Next
                    End With
                End If

                PanelgAIa.Visible = perAPESmart
                PanelImggAIa.Visible = perAPESmart

            Case Else

        End Select

        ' Floor of 1, so repeated back presses never take pStep below the first step.
        If pStep > 1 Then pStep -= 1

        Me.AggiornaToolTips()

    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnAvanti2.Click
        ' Step 1 needs no selection check; every other step blocks going forward until something
        ' is chosen.
        If pStep <> 1 Then
            If Not hoSceltoQualcosa() Then Exit Sub
        End If

        ' The current step is saved before any of the checks below, including the checks that then
        ' stop navigation.
        Registra()

        ' Example: with pStepTot = 6, pressing forward on step 5 requires the heat generators,
        ' plus covered services in APE mode, before step 6 can open.
        If pStep = pStepTot - 1 Then
            If Not hoTuttiIGeneratori() Then
                clWizardImpianti_Helper.Avverti("Devi aggiungere i generatori di calore")
                Exit Sub
            End If

            If perAPESmart Then
                If Not ServiziCoperti() Then Exit Sub
            End If

        End If

        ' On the last step pStep stays at pStepTot, so the finishing case below runs again.
        If pStep < Me.pStepTot Then pStep += 1

        If saltaPassaggio() Then
            ' With saltaPassaggio, going forward from step 0 lands on 2, skipping PanelScelta.
            If pStep = 1 Then pStep += 1
        End If

        PanelgAIa.Visible = perAPESmart
        PanelImggAIa.Visible = perAPESmart

        btnIndietro.Enabled = True
        btnIndietro.Visible = btnIndietro.Enabled

        Select Case True

            Case pStep = 2
                PanelMain.BringToFront()


                ' Forward stays disabled on PanelMain until hoSceltoQualcosa reports a choice; the
                ' SelectionChanged handler re-enables it.
                btnAvanti.Enabled = hoSceltoQualcosa()

            Case pStep = 1
                PanelScelta.BringToFront()


            Case pStep = 3
                Aggiorna()
                PanelTabcontrol.BringToFront()


            ' Covers steps 4 to pStepTot - 1, because steps 1 to 3 are matched first.
            Case pStep < pStepTot

                ' A failed check undoes the increment, so the wizard stays on the same tab.
                If Not controllo() Then
                    pStep -= 1
                    Exit Sub
                End If

                ' Cerca avanti la prima tab
                With TabControl1
                    For i = .SelectedIndex + 1 To .TabPages.Count - 1
                        If .TabPages(i).TabVisible Then
                            .Tag = "A"

                            .SelectedIndex = i
                            .SelectedTab = .TabPages(i)

                            .Tag = ""

                            Exit For
                        End If
                    Next
                End With

                ' The solar thermal control is reloaded each time its tab is reached by going
                ' forward.
                If TabControl1.SelectedTab Is TabSolT Then
                    ctrWizSolT.New_Load()
                End If

            Case pStep = pStepTot

                If Not controllo() Then
                    pStep -= 1
                    Exit Sub
                End If

                ' Starts True so the first visible tab's result alone sets it.
                Dim StatoRegistra As Boolean = True

                ' Salva eventuali modifiche alle impostazioni anche qui!
                If TabCaldaie.TabVisible Then StatoRegistra = ctrWizCaldaie.Registra()
                ' The non-short-circuit And calls Registra on every visible tab even after one
                ' fails. Example: if Caldaie returns False and PDC returns True, both are saved
                ' and StatoRegistra ends False.
                If TabTutaria.TabVisible Then StatoRegistra = StatoRegistra And ctrWizTuttAria.Registra()
                If TabCamino.TabVisible Then StatoRegistra = StatoRegistra And ctrWizCamStuf.Registra()
                If TabPDC.TabVisible Then StatoRegistra = StatoRegistra And ctrWizPDC.Registra()
                If TabPDCGeo.TabVisible Then StatoRegistra = StatoRegistra And ctrWizPDCgeo.Registra()
                If TabRadEl.TabVisible Then StatoRegistra = StatoRegistra And ctrWizRadEl.Registra()
                If TabTermoConv.TabVisible Then StatoRegistra = StatoRegistra And ctrWizTermoConv.Registra()
                If TabAriaCalda.TabVisible Then StatoRegistra = StatoRegistra And ctrWizArieCalde.Registra()
                If TabBiomassa.TabVisible Then StatoRegistra = StatoRegistra And ctrWizBiomasse.Registra()
                If TabTelerisc.TabVisible Then StatoRegistra = StatoRegistra And ctrWizTelerisc.Registra()
                If TabBoiler.TabVisible Then StatoRegistra = StatoRegistra And ctrWizBoilers.Registra()
                If TabAcquaGas.TabVisible Then StatoRegistra = StatoRegistra And ctrWizScaldaGas.Registra()
                If TabAcquaPDC.TabVisible Then StatoRegistra = StatoRegistra And ctrWizScaldaPDC.Registra()
                If TabFrigo.TabVisible Then StatoRegistra = StatoRegistra And ctrWizFrigo.Registra()
                If TabVRFVRV.TabVisible Then StatoRegistra = StatoRegistra And ctrWizVRF.Registra()
                If TabCogen.TabVisible Then StatoRegistra = StatoRegistra And ctrWizCoge.Registra()
                If TabSplit.TabVisible Then StatoRegistra = StatoRegistra And ctrWizSplit.Registra()
                If TabAriaP.TabVisible Then StatoRegistra = StatoRegistra And ctrWizAriaPrim.Registra()
                If TabSolT.TabVisible Then StatoRegistra = StatoRegistra And ctrWizSolT.Registra()
                If TabSolV.TabVisible Then StatoRegistra = StatoRegistra And ctrWizSolV.Registra()

                If TabIbridi.TabVisible Then StatoRegistra = StatoRegistra And ctrWizIbrids.Registra()

                ' When the choice step is skipped, every existing plant is deleted; otherwise the
                ' choice stored in btnElimina.Tag decides.
                If saltaPassaggio() Then
                    impianto.EliminaTuttiGliImpianti = True
                Else
                    impianto.EliminaTuttiGliImpianti = CBool(btnElimina.Tag)
                End If

                ' Esegui controlli
                If Not StatoRegistra Then
                    ' Back to the previous step so the user can correct it; Finito is not raised.
                    pStep -= 1
                    Exit Sub
                End If

                RaiseEvent Finito(Me, New EventArgs())
                ' Leaves before AggiornaToolTips, since the wizard is finished.
                Exit Sub

        End Select

        Me.AggiornaToolTips()

    End Sub

    Private Sub SymbolBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles btnAvanti1.MouseUp, btnAvanti2.MouseUp
        ' Sends symbol-box clicks through btnAvanti so that all the forward checks and step logic
        ' run in one place.
        btnAvanti.PerformClick()
    End Sub

    Private Sub SymbolBox2_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIndietro1.MouseUp, btnIndietro2.MouseUp
        ' Same for the back symbol boxes, going through btnIndietro.
        btnIndietro.PerformClick()
    End Sub

    Private Sub CtrWizardImpianti_TipoCircuito1_SelectionChanged(sender As Object, e As EventArgs) Handles CtrWizardImpianti_TipoCircuito1.SelectionChanged
        ' An error while testing the selection is skipped, so the tooltips are still refreshed.
        On Error Resume Next

        ' Disabilita bottone Avanti se non è selezionato circuito o terminale
        btnAvanti.Enabled = hoSceltoQualcosa()

        Me.AggiornaToolTips()
    End Sub

End Class
