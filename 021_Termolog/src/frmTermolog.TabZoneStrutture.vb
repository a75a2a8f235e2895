' Lays out the ribbon bars of the main form left to right and handles clicks on the zones,
' structures, envelope and plants tabs. Each tab handler follows the same sequence: it consumes a
' pending cambioTABchiamato flag, stops if RegistraAutomatico_CambiataTAB returns False, hides the
' other pages with SpegniPagine, moves the help button, disables RibbonControl1 while the page's
' controls are created and laid out, then re-enables it and brings the page to front. Form-level
' state shared across calls includes cambioTABchiamato, pUltimaDataArchivioGenerale,
' pInvolucroGraficoScelto, pScattaWizard and progettoCorrente. The plants tab ends by calling
' Wizard_NuoveTS, which may open the circuits wizard and re-raise the current tab's click. Every
' routine uses On Error Resume Next, so a failing statement is skipped and the rest of the routine
' still runs.
Imports TERMOLOG_DLL.Termolog
Imports TERMOLOG_DLL.Termolog.Archivi
Imports TERMOLOG.Archivi.ClComune
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.IG
Imports TERMOLOG.Moduli
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.frmFAQnew
Imports VB = Microsoft.VisualBasic
Imports TERMOLOG.Strumenti.Programma

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "SistemaOrdine"
    ''' <summary>
    ''' Chains the calculation bars horizontally. The first visible bar starts at Left 0, and each
    ''' following bar starts at the previous bar's Left plus Width. Each width is read after that
    ''' bar has been set to 1000 and recalculated with RecalcLayout. For example, if CalcoloOrario
    ''' recalculates to a width of 180, the next bar is placed at 180.
    ''' </summary>
    Private Sub SistemaOrdineRibbonBar_Calcolo()

        On Error Resume Next

        ' Only one of the two calculation bars is shown: the hourly one when IsDinamicoOrario is
        ' True, the standard one otherwise.
        RibbonBarCalcolo_CalcoloOrario.Visible = progettoCorrente.IsDinamicoOrario
        RibbonBarCalcolo_Calcolo.Visible = Not progettoCorrente.IsDinamicoOrario
        If progettoCorrente.IsDinamicoOrario Then
            RibbonBarCalcolo_CalcoloOrario.Left = 0
            RibbonBarCalcolo_CalcoloOrario.Width = 1000
            RibbonBarCalcolo_CalcoloOrario.RecalcLayout()
            With RibbonBarCalcolo_CalcoloOrario
                ' This branch runs only when IsDinamicoOrario is True, so Esportazioni is hidden
                ' and the effective order is CalcoloOrario, Diagnosi, Last.
                RibbonBarCalcolo_Esportazioni.Visible = Not progettoCorrente.IsDinamicoOrario
                If Not progettoCorrente.IsDinamicoOrario Then
                    RibbonBarCalcolo_Esportazioni.Left = .Left + .Width
                    RibbonBarCalcolo_Esportazioni.Width = 1000
                    RibbonBarCalcolo_Esportazioni.RecalcLayout()
                    With RibbonBarCalcolo_Esportazioni
                        RibbonBarCalcolo_Diagnosi.Left = .Left + .Width
                        RibbonBarCalcolo_Diagnosi.Width = 1000
                        RibbonBarCalcolo_Diagnosi.RecalcLayout()
                        With RibbonBarCalcolo_Diagnosi
                            RibbonBarCalcolo_Last.Left = .Left + .Width
                        End With
                    End With
                Else
                    ' Diagnosi is placed immediately after CalcoloOrario because Esportazioni is
                    ' hidden.
                    RibbonBarCalcolo_Diagnosi.Left = .Left + .Width
                    RibbonBarCalcolo_Diagnosi.Width = 1000
                    RibbonBarCalcolo_Diagnosi.RecalcLayout()
                    With RibbonBarCalcolo_Diagnosi
                        RibbonBarCalcolo_Last.Left = .Left + .Width
                    End With
                End If
            End With
        Else
            RibbonBarCalcolo_Calcolo.Left = 0
            RibbonBarCalcolo_Calcolo.Width = 1000
            RibbonBarCalcolo_Calcolo.RecalcLayout()

            With RibbonBarCalcolo_Calcolo
                ' This branch runs only when IsDinamicoOrario is False, so Esportazioni is shown
                ' and the effective order is Calcolo, Esportazioni, Diagnosi, Last.
                RibbonBarCalcolo_Esportazioni.Visible = Not progettoCorrente.IsDinamicoOrario
                If Not progettoCorrente.IsDinamicoOrario Then
                    RibbonBarCalcolo_Esportazioni.Left = .Left + .Width
                    RibbonBarCalcolo_Esportazioni.Width = 1000
                    RibbonBarCalcolo_Esportazioni.RecalcLayout()
                    With RibbonBarCalcolo_Esportazioni
                        RibbonBarCalcolo_Diagnosi.Left = .Left + .Width
                        RibbonBarCalcolo_Diagnosi.Width = 1000
                        RibbonBarCalcolo_Diagnosi.RecalcLayout()
                        With RibbonBarCalcolo_Diagnosi
                            RibbonBarCalcolo_Last.Left = .Left + .Width
                        End With
                    End With
                Else
                    RibbonBarCalcolo_Diagnosi.Left = .Left + .Width
                    RibbonBarCalcolo_Diagnosi.Width = 1000
                    RibbonBarCalcolo_Diagnosi.RecalcLayout()
                    With RibbonBarCalcolo_Diagnosi
                        RibbonBarCalcolo_Last.Left = .Left + .Width
                    End With
                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Same chaining for the CAM tab, with the fixed order Calcolo, Stampa, Last. Each bar is
    ''' widened to 1000 and recalculated before its width is used for the next bar's position.
    ''' </summary>
    Private Sub SistemaOrdineRibbonBar_CAM()

        On Error Resume Next

        RibbonBarCAM_Calcolo.Left = 0
        RibbonBarCAM_Calcolo.Width = 1000
        RibbonBarCAM_Calcolo.RecalcLayout()
        With RibbonBarCAM_Calcolo
            RibbonBarCAM_Stampa.Left = .Left + .Width
            RibbonBarCAM_Stampa.Width = 1000
            RibbonBarCAM_Stampa.RecalcLayout()
            With RibbonBarCAM_Stampa
                RibbonBarCAM_Last.Left = .Left + .Width
            End With
        End With
        ' Last is recalculated only after it has been positioned, so its own width does not affect
        ' the bars before it.
        RibbonBarCAM_Last.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Chains the report bars Comune, DatiGenerali, Last. Unlike the other layouts, the widths here
    ''' are not reset or recalculated, so each bar's current width is used.
    ''' </summary>
    Private Sub SistemaOrdineRibbonBar_Servizi()

        On Error Resume Next

        ' Layout of the report tab is suspended while the bars move and resumed at the end.
        newTabRelazione.SuspendLayout = True

        ' The chain starts at 5 rather than 0.
        RibbonBarRelazione_Comune.Left = 5
        With RibbonBarRelazione_Comune
            RibbonBarRelazione_DatiGenerali.Left = .Left + .Width
            With RibbonBarRelazione_DatiGenerali
                RibbonBarRelazione_Last.Left = .Left + .Width
            End With
        End With

        newTabRelazione.SuspendLayout = False

    End Sub

#End Region


#Region "Pagine"

    ''' <summary>
    ''' Opens the zones page. It recalculates zone ventilation, builds and locks the zones control,
    ''' selects its first item, and, in trial mode with no zones, starts creating a new zone.
    ''' </summary>
    Private Sub newTabZone_Click(sender As Object, e As EventArgs) Handles newTabZone.Click

        On Error Resume Next

        ' The flag makes the handler ignore exactly one click and clears itself, so the next click
        ' is handled normally.
        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        ' A False result from the automatic save on tab change aborts the switch before any page
        ' is hidden.
        If RegistraAutomatico_CambiataTAB() = False Then
            Exit Sub
        End If

        ' Ventilation of the heated zones is recalculated before the zone page shows its values.
        Archivi.Edificio.clCollezione_ZoneRiscaldate.CalcolaVentilazione()

        SpegniPagine()

        Me.Cursor = Cursors.WaitCursor

        help_NascondiPannelloADestra()
        help_SpostaPulsante(RibbonBarZone_Last2, E_COSA_ESPONGO.SELF_SERVICE)

        RibbonBarZone_Tasti.Width = 1000
        RibbonBarZone_Tasti.RecalcLayout()

        ' The ribbon stays disabled until the page is fully built, so ribbon clicks are ignored
        ' meanwhile.
        RibbonControl1.Enabled = False
        Controlli_Istanzia_ZONE()
        ' The page is hidden and its layout suspended during initialization; both are restored at
        ' the lines that set Visible and call ResumeLayout further down.
        CtrHOME_Zone1.Visible = False
        CtrHOME_Zone1.SuspendLayout()

        CtrHOME_Zone1.CtrLeZone1.InitControlli_UI()

        ' sistemo wizard
        PanelWizardTop.Text = My.Resources.Crea_le_zone_climatizzate_e_co
        Wizard_SistemaPulsanti(newTabZone)
        Wizard_AggiornaCheck()

        ' Lets pending window messages run before the zones control is locked.
        System.Windows.Forms.Application.DoEvents()

        CtrHOME_Zone1.CtrLeZone1.VaiInLock()

        Relazione_AggiornaHome_DatiGenerali_Strutture()

        ' Selects the first 2013 local when the zone control is on a local, otherwise the first
        ' zone.
        If CtrHOME_Zone1.CtrLeZone1.ctrZona_SonoSuCtrLocale_2013 Then
            CtrHOME_Zone1.CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013)
        Else
            CtrHOME_Zone1.CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_ZONA)
        End If
        SistemaSplitterDistance()

        CtrHOME_Zone1.BringToFront()

        RibbonControl1.Enabled = True
        CtrHOME_Zone1.Visible = True
        CtrHOME_Zone1.ResumeLayout()

        System.Windows.Forms.Application.DoEvents()

        CtrHOME_Zone1.CtrLeZone1.Visible = True

        System.Windows.Forms.Application.DoEvents()

        Me.Cursor = Cursors.Arrow

        ' In trial mode with zero zones, raising the new-zone button starts zone creation without
        ' user action.
        If IsProva() Then
            If prog.IstanzaProprieta.gb_numZone = 0 Then
                btnZone_Nuova.RaiseClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the structures page. It reloads the general archive when the database file has been
    ''' written since the last visit, and positions the page below the ribbon and the wizard panel.
    ''' </summary>
    Private Sub newTabStrutture_Click(sender As Object, e As EventArgs) Handles newTabStrutture.Click

        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If RegistraAutomatico_CambiataTAB() = False Then
            Exit Sub
        End If

        SpegniPagine()

        help_NascondiPannelloADestra()
        help_SpostaPulsante(RibbonBarStrutture_Last, frmFAQnew.E_COSA_ESPONGO.SELF_SERVICE)

        RibbonControl1.Enabled = False
        Controlli_Istanzia_STRUTTURE()

        ' sistemo wizard
        PanelWizardTop.Text = My.Resources.Seleziona_o_crea_le_strutture_
        Wizard_SistemaPulsanti(newTabStrutture)
        Wizard_AggiornaCheck()

        Relazione_AggiornaHome_DatiGenerali_Strutture()

        CtrHOME_DatiGenerali_Strutture1.Visible = False
        CtrHOME_DatiGenerali_Strutture1.SuspendLayout()

        SistemaSplitterDistance()

        ' pUltimaDataArchivioGenerale holds the database file's last-write time as text. The
        ' archive is reloaded only when a stored value exists and differs from the file's current
        ' time.
        If pUltimaDataArchivioGenerale <> "" Then
            If pUltimaDataArchivioGenerale <> My.Computer.FileSystem.GetFileInfo(Programma.Nome_db()).LastWriteTime.ToString Then
                CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.AggiornaArchivioGenerale()
            End If
        End If


        ' The page sits at x 5, one pixel below the ribbon and wizard panel. For example, with a
        ' ribbon height of 150 and a panel height of 40, the location is (5, 191). Location is
        ' assigned only when it differs from the current one.
        Dim ptVisu As New Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        If ptVisu.Equals(CtrHOME_DatiGenerali_Strutture1.Location) = False Then
            CtrHOME_DatiGenerali_Strutture1.Location = ptVisu
        End If

        CtrHOME_DatiGenerali_Strutture1.BringToFront()
        CtrHOME_DatiGenerali_Strutture1.Visible = True
        CtrHOME_DatiGenerali_Strutture1.ResumeLayout()

        Application.DoEvents()

        RibbonControl1.Enabled = True
        ' The timestamp is stored after the page is shown, so the next visit compares against the
        ' file state at this moment.
        pUltimaDataArchivioGenerale = My.Computer.FileSystem.GetFileInfo(Programma.Nome_db()).LastWriteTime.ToString

    End Sub

    ''' <summary>
    ''' Opens the envelope page. It sets ribbon buttons from the project type, refreshes structures,
    ''' syncs the metric-line buttons with prog.FiloFisso, and ends in either the graphic editor or
    ''' the table view.
    ''' </summary>
    Private Sub newTabInvolucro_Click(sender As Object, e As EventArgs) Handles newTabInvolucro.Click

        On Error Resume Next


        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        ' initRibbon runs before the save check, so it runs even when the tab switch is then
        ' aborted.
        initRibbon()

        If RegistraAutomatico_CambiataTAB() = False Then
            Exit Sub
        End If

        ' Guarantees at least one zone exists before the dispersion control is used.
        If (prog.IstanzaProprieta.gb_numZone = 0) Then CtrDispersioni1.CreaZona()

        SpegniPagine()

        help_NascondiPannelloADestra()
        help_SpostaPulsante(RibbonBarInvolucro_Last, frmFAQnew.E_COSA_ESPONGO.SELF_SERVICE)


        Controlli_Istanzia_ZONE()
        Interfaccia_CreaIG()


        btnInvolucro_3D_IFC.Visible = False


        ' Winter and summer load calculations are unavailable in certification-only projects.
        btnInvolucro_CalcoloCaricoInvernale.Enabled = Not progettoCorrente.SoloCERTIFICAZIONE
        btnInvolucro_CalcoloCaricoEstivo.Enabled = Not progettoCorrente.SoloCERTIFICAZIONE

        btnInvolucro_Disegna_UnaSonda.Visible = Not progettoCorrente.SoloCERTIFICAZIONE AndAlso
                                                Abilitazione.AbilitatoMotoreDinamico

        btnInvolucro_Disegna_BonusFiscali.Visible = (progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore)

        ' The overhang bar also depends on btnInvolucro_Disegno_checked, which is cleared later
        ' when the graphic view is chosen.
        RibbonBarInvolucro_Aggetti.Visible = Not progettoCorrente.SoloBonusFiscali AndAlso Not btnInvolucro_Disegno_checked
        btnInvolucro_Disegno_Ostacolo.Visible = Not progettoCorrente.SoloBonusFiscali
        btnCalcolo_Involucro_Involucro.Visible = Not progettoCorrente.SoloBonusFiscali

        btnInvolucro_StampaEsporta.Visible = Not progettoCorrente.SoloBonusFiscali

        RibbonControl1.Enabled = False

        ' sistemo wizard
        PanelWizardTop.Text = My.Resources.Compila_le_strutture_disperden
        Wizard_SistemaPulsanti(newTabInvolucro)
        Wizard_AggiornaCheck()


        System.Windows.Forms.Application.DoEvents()


        ' pEsci is held True while structures are refreshed and set back to False just before
        ' Ig1.Aggiorna at the end.
        If CtrDispersioni1 Is Nothing = False Then
            CtrDispersioni1.Ig1.pEsci = True
        End If

        ' per aggiornare l'edificio all'interno della ctrdispersioni (forse ri-lanciava un evento ?)
        CtrDispersioni1.AggiornaStrutture(True)
        Relazione_AggiornaHome_DatiGenerali_Strutture()

        ' Leaves cWidthWizard on the right when isLogical, otherwise 300. For example, with a
        ' 1200-wide container and isLogical False, the splitter sits at 900.
        CtrDispersioni1.Ig1.SplitContainerMain.SplitterDistance = CtrDispersioni1.Ig1.SplitContainerMain.Width - IIf(isLogical, cWidthWizard, 300)


        Dim VaInGraffica As Boolean
        ' A stored user choice wins. Without one, the graphic view is used when the building has
        ' structures or has no zones. A building without structures but with zones gets the
        ' graphic view only if some zone, indexed 1 to gb_numZone, has GeometriaAutomatica set.
        If pInvolucroGraficoScelto.HasValue Then
            VaInGraffica = pInvolucroGraficoScelto.Value
        Else
            If pEdificio.HaStrutture = False Then
                VaInGraffica = False
                If prog.IstanzaProprieta.gb_numZone > 0 Then
                    For ggg As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                        If prog.IstanzaProprieta.gb_Zone(ggg).GeometriaAutomatica Then
                            VaInGraffica = True
                            Exit For
                        End If
                    Next
                Else
                    VaInGraffica = True
                End If
            Else
                VaInGraffica = True
            End If
        End If

        ' The argument is the opposite of VaInGraffica, so the table is shown only when the
        ' graphic view was not chosen.
        CtrDispersioni1.new_MostraDispersioni(Not VaInGraffica)

        CtrDispersioni1.StruttureDD_Aggiorna()
        SistemaSplitterDistance()


        CtrDispersioni1.BringToFront()
        ' Redraw is stopped while the grid refreshes and pending messages run, then enabled again.
        CtrDispersioni1.StopRedraw = True
        CtrDispersioni1.Visible = True
        CtrDispersioni1.GridDispersioni.Refresh()
        System.Windows.Forms.Application.DoEvents()

        CtrDispersioni1.StopRedraw = False

        btnInvolucro_Calcolo_HPrimoT.Visible = Not progettoCorrente.SoloCERTIFICAZIONE
        btnInvolucro_Calcolo_U.Visible = Not progettoCorrente.SoloCERTIFICAZIONE

        ' prima i filo, poi gli spessori
        Dim rinf As Boolean = False

        ' The third metric-line option is shown and relabeled only for Lombardia projects, and
        ' hidden otherwise. Any change in its visibility forces a toolbar rebuild.
        If ClGlobal.prog.IsLombardia Then
            btnInvolucro_Filo_3.Text = My.Resources.Esterno_con_aree_nette
            If btnInvolucro_Filo_3.Visible = False Then
                btnInvolucro_Filo_3.Visible = True
                rinf = True
            End If
        Else
            If btnInvolucro_Filo_3.Visible Then
                btnInvolucro_Filo_3.Visible = False
                rinf = True
            End If
        End If

        If (ClGlobal.prog.FiloFisso <> 0 AndAlso Not btnInvolucro_Filo_1.Checked) OrElse
            (ClGlobal.prog.FiloFisso <> 1 AndAlso Not btnInvolucro_Filo_2.Checked) OrElse
            (ClGlobal.prog.FiloFisso <> 2 AndAlso Not btnInvolucro_Filo_3.Checked) Then
            rinf = True
        End If


        ' Exactly one of the three buttons is checked when FiloFisso is 0, 1 or 2.
        btnInvolucro_Filo_1.Checked = ClGlobal.prog.FiloFisso = 0
        btnInvolucro_Filo_2.Checked = ClGlobal.prog.FiloFisso = 1
        btnInvolucro_Filo_3.Checked = ClGlobal.prog.FiloFisso = 2

        If rinf Then
            CtrDispersioni1.AggiornaToolbar()
        End If

        Ribbons_Sistema()

        IG_AggiornaPulsantiEdificio()
        mostraNascondiSottobottoniSfondo()

        RibbonControl1.Enabled = True

        ' le modifiche al filo metrico dall'IG vengono gestite in cascata
        CtrDispersioni1.Ig1.Edificio_AggiornaFilo()
        CtrDispersioni1.Ig1.pEsci = False
        CtrDispersioni1.Ig1.Aggiorna()

        ' The graphic path clears btnInvolucro_Disegno_checked before switching views.
        If VaInGraffica Then
            btnInvolucro_Disegno_checked = False
            GotoIG()
        Else
            GotoTabellare()
        End If

    End Sub


    ''' <summary>
    ''' Autosave is inhibited while the structures wizard is open as a modal dialog. On OK, the
    ''' structure list is refreshed; autosave resumes after the dialog is disposed.
    ''' </summary>
    Private Sub Wizard_Strutture() Handles btnStrutture_Wizard.Click

        On Error Resume Next


        IO_AutoSave_InibisciTemporaneo(True)


        Using mTmp As New frmWizard_Strutture
            If mTmp.ShowDialog(Me) = DialogResult.OK Then
                CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.MostraStrutture_Relazione()
            End If
        End Using


        IO_AutoSave_InibisciTemporaneo(False)


    End Sub

    ''' <summary>
    ''' Shows the plant circuits wizard when pScattaWizard is set or only Ctrl is held. The routine
    ''' exits early when there are no zones or the building has none of heating, hot water and
    ''' cooling. With Calcola set, the wizard is configured with perAPESmart and the calculation tab
    ''' opens afterwards.
    ''' </summary>
    Private Sub Wizard_NuoveTS(Optional Calcola As Boolean = False)


        On Error Resume Next


        If prog.IstanzaProprieta.gb_numZone = 0 Then Exit Sub

        If prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso
            prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso
            prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Exit Sub
        End If

        ' ModifierKeys must equal Keys.Control exactly, so Ctrl combined with another modifier key
        ' does not trigger the wizard.
        If pScattaWizard Or ModifierKeys = Keys.Control Then

            IO_AutoSave_InibisciTemporaneo(True)

            Dim mtmp As New ArchiviUI.frmWizardImpianti_WizardCircuiti

            If Calcola Then mtmp.perAPESmart()

            If prog.SoloProgettoPDC Then
                mtmp.perPDC()
            End If

            mtmp.ShowDialog()
            mtmp.Dispose()

            ' After the wizard, pScattaWizardNoDomanda is set and pScattaWizard is cleared.
            pScattaWizardNoDomanda = True
            pScattaWizard = False


            ' A 20131130 inserito per VENT NOimpianto
            If prog.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                ' When the project now has ventilation, a ventilation "no plant" choice in the
                ' report is switched to "plant present".
                If btnRelazione_VENT_NOimpianto.Checked Then
                    btnRelazione_VENT_SIimpianto.Checked = True
                End If
            End If

            Relazione_AggiornaHome_DatiGenerali_Strutture()

            ' Re-raising the current tab's click with Code as the source rebuilds that page with
            ' the wizard's results.
            TABAttuale.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)

            Controlli_Istanzia_IMPIANTO_H()
            CtrHOME_ImpiantoH.Dock = DockStyle.Fill
            CtrHOME_ImpiantoH.Visible = True
            CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Seleziona_Primo(ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_IMPIANTO)


            Dim GUIZoneCorrenti As String

            ' The comparison control uses the building GUID for SuperBonus projects or centralized
            ' heating; otherwise it uses the first real-estate unit's GUID.
            If progettoCorrente.SuperBonus Then
                GUIZoneCorrenti = pEdificio.GUID
            Else
                GUIZoneCorrenti = If(pEdificio.CENTRALIZZATO_Riscaldamento, pEdificio.GUID, pEdificio.UnitàImmobiliari(0).GUID)
            End If

            If ctrConfronta1 IsNot Nothing Then
                ctrConfronta1.New_Load(GUIZoneCorrenti, pEdificio, progettoCorrente, FolderTemp, False)
            End If

            If Calcola Then
                newTabCalcolo.RaiseClick()
            Else
                TabControlImpianti.SelectedTab = TabG
            End If

            IO_AutoSave_InibisciTemporaneo(False)

        End If

        ' The flag is cleared whether or not the wizard was shown.
        pScattaWizard = False

    End Sub


    ''' <summary>
    ''' Each call assigns a new ToolTipInfo, replacing any previous tooltip on the tab, with the
    ''' title in the bold font and the body text in the regular font.
    ''' </summary>
    Private Sub SetTooltip(dove As Syncfusion.Windows.Forms.Tools.TabPageAdv,
                           titolo As String,
                           corpo As String)

        On Error Resume Next

        dove.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        dove.SuperTooltip.Body.Font = fontNuovo
        dove.SuperTooltip.Body.Text = corpo
        dove.SuperTooltip.Header.Font = fontNuovoBold
        dove.SuperTooltip.Header.Text = titolo
        dove.SuperTooltip.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Opens the plants page. It rebuilds the plant sub-tabs with icons and tooltips, hides
    ''' sub-tabs for services the building lacks, lays out the ribbon bars, selects the first plant,
    ''' and may run the circuits wizard before the panel is shown.
    ''' </summary>
    Private Sub newTabImpianti_Click(sender As Object, e As EventArgs) Handles NewTABImpianti.Click

        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If RegistraAutomatico_CambiataTAB() = False Then
            Exit Sub
        End If

        ' Form layout is suspended here and resumed after the page is built.
        SuspendLayout()

        RibbonControl1.Enabled = False

        PanelWizardTop.Text = My.Resources.Compila_i_dati_dell_impianto
        Wizard_SistemaPulsanti(NewTABImpianti)
        Wizard_AggiornaCheck()

        SpegniPagine()
        help_NascondiPannelloADestra()

        help_SpostaPulsante(RibbonBarClimaInvernale_Last, frmFAQnew.E_COSA_ESPONGO.SELF_SERVICE)


        TabControlImpianti.ItemSize = New Size(70, 60)
        TabH.Image = My.Resources.fiamma
        TabH.ImageSize = My.Resources.fiamma.Size
        TabW.Image = My.Resources.acs1
        TabW.ImageSize = My.Resources.acs1.Size
        TabC.Image = My.Resources.neve
        TabC.ImageSize = My.Resources.neve.Size
        TabLT.Image = My.Resources.schema_L
        TabLT.ImageSize = My.Resources.fiamma.Size
        TabG.Image = My.Resources.caldaia
        TabG.ImageSize = My.Resources.caldaia.Size
        TabS.Image = My.Resources.schema1
        TabS.ImageSize = My.Resources.schema1.Size

        ' (a volte i tab perdevano le immagini, strano)
        TabControlImpianti.Tag = "A"

        ' Clearing and re-adding the pages fixes the sub-tab order as heating, cooling, hot water,
        ' generators, lighting/transport/BACS, schema.
        TabControlImpianti.TabPages.Clear()
        TabControlImpianti.Controls.Add(TabH)
        TabControlImpianti.Controls.Add(TabC)
        TabControlImpianti.Controls.Add(TabW)
        TabControlImpianti.Controls.Add(TabG)
        TabControlImpianti.Controls.Add(TabLT)
        TabControlImpianti.Controls.Add(TabS)

        ' (vedi sopra) forse qualcuno svuota il tag e toglie le immagini
        TabControlImpianti.Tag = ""

        SetTooltip(TabH,
                   "RISCALDAMENTO",
                   "Definisci le caratteristiche dei sistemi impiantistici di riscaldamento (emissione, regolazione e distribuzione)")

        SetTooltip(TabW,
                   "ACS",
                   "Definisci le caratteristiche dei sistemi di fornitura di ACS (erogazione e distribuzione)")
        SetTooltip(TabC,
                   "RAFFRESCAMENTO",
                   "Definisci le caratteristiche dei sistemi impiantistici di raffrescamento (emissione, regolazione e distribuzione)")

        SetTooltip(TabG,
                   "GENERATORI",
                   "Inserisci le centrali termiche, i generatori, gli accumuli, i pannelli solari e fotovoltaici")

        SetTooltip(TabLT,
                   "ILLUMINAZIONE - TRASPORTO - BACS",
                   My.Resources.TabLT_footer)

        SetTooltip(TabS,
                   "SCHEMA DI IMPIANTO",
                   "Visualizza e modifica le connessioni tra centrali e unità immobiliari")

        TabControlImpianti.ShowSuperToolTips = True

        TabControlImpianti.ShowSeparator = True
        TabControlImpianti.SeparatorColor = SystemColors.ControlDark
        TabControlImpianti.Multiline = False
        TabControlImpianti.TabGap = 0

        Controlli_Istanzia_IMPIANTO_H()

        RibbonBarClimaInvernale_SI_H.Visible = True
        RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True

        RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
        With RibbonBarClimaInvernale_ImpostazioniImpianto
            RibbonBarClimaInvernale_SI_H.Left = .Left + .Width
            With RibbonBarClimaInvernale_SI_H
                RibbonBarClimaInvernale_Last.Left = .Left + .Width
            End With
        End With

        ' The captions are emptied, so each sub-tab shows only its icon and the super tooltip.
        TabS.Text = ""
        TabH.Text = ""
        TabC.Text = ""
        TabW.Text = ""
        TabLT.Text = ""
        TabG.Text = ""

        TabH.TabVisible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        TabC.TabVisible = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        TabW.TabVisible = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013

        ' The lighting/transport/BACS sub-tab is shown when either transport or lighting is
        ' present, or when BACS systems are present.
        TabLT.TabVisible = Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) OrElse
                           Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS


        ' Generators and schema are hidden only when heating, hot water and cooling are all
        ' absent.
        Dim nascondi As Boolean = (progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso
                                    progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013) AndAlso
                                    progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013

        TabG.TabVisible = Not nascondi
        TabS.TabVisible = Not nascondi

        TabControlImpianti.ActiveTabColor = Color.FromArgb(240, 240, 240)
        TabControlImpianti.InactiveTabColor = Color.Silver
        TabControlImpianti.TabPanelBackColor = Color.Silver
        TabControlImpianti.InActiveTabForeColor = Color.Empty

        Application.DoEvents()

        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.VaiInLock()


        PanelImpianti.Dock = DockStyle.Fill

        PanelImpianti.Location = New Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        PanelImpianti.BringToFront()

        Relazione_AggiornaHome_DatiGenerali_Strutture()

        SistemaSplitterDistance()


        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Visible = True
        btnClimaH_Comprimi.Checked = progettoCorrente.SistemiH_Compressi

        System.Windows.Forms.Application.DoEvents()

        ResumeLayout()

        RibbonControl1.Enabled = True

        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Seleziona_Primo(ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_IMPIANTO)

        ' Calling the selection handler directly with Nothing arguments runs its logic for the
        ' currently selected sub-tab.
        TabControlImpianti_SelectedIndexChanged(Nothing, Nothing)

        ' The wizard may run before the panel becomes visible; PanelImpianti is shown last.
        Wizard_NuoveTS()


        PanelImpianti.Visible = True

    End Sub

#End Region

End Class
