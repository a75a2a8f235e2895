' Sets up the ribbon form's calculation and verification tabs when the user enters them, and
' decides whether to run a calculation or reload the last saved results. Both tab handlers first
' use up the cambioTABchiamato flag and require RegistraAutomatico_CambiataTAB to succeed. They
' then handle demo builds, show or hide ribbon buttons from the progettoCorrente flags, and either
' calculate or reload the saved XML result files. The calculation handler can pass control to the
' verification tab: when the user picks verifications only, it raises that tab's click and then
' calls btnVerifica_Click. Orario_Calcolo runs the hourly dynamic engine, either inside the
' results control or in a modal form. State shared across these steps includes SoloVerifiche,
' usaAnagraficheFakeCENED and pCalcolato.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Collezioni
Imports TERMOLOG.Archivi.Edificio
Imports devDept.Geometry
Imports LibraryEvidenzia
Imports TERMOLOG.Archivi.Suolo
Imports DevComponents.DotNetBar
Imports System.IO
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Runtime.InteropServices

Partial Public Class frmTermolog
    Inherits RibbonForm

#Region "Metodi"


#Region "Calcolo"
    ''' <summary>
    ''' The order is fixed: flag check, save, ventilation, page setup, ribbon visibility, then
    ''' calculation or reload, then the choice of results view. Holding Ctrl on entry forces an
    ''' immediate calculation without prompting, whatever the automatic-calculation option says.
    ''' </summary>
    Private Sub newTabCalcolo_Click(sender As Object, e As EventArgs) Handles newTabCalcolo.Click

        Dim IsCtrlKeyPressed As Boolean

        ' On Error Resume Next skips any statement that fails and carries on, so later steps such
        ' as re-enabling RibbonControl1 still run if a calculation call raises.
        On Error Resume Next

        ' A set cambioTABchiamato makes this click clear the flag and return, so one set flag
        ' suppresses exactly one tab entry.
        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        ' The tab is not entered if the automatic save on tab change reports failure.
        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        Me.butCalcolo_RisultatiDettagli_2014.Visible = Strumenti.Programma.isLogical


        ' The modifier state is read now, before the dialogs and DoEvents below. The exact
        ' equality means only Ctrl alone counts; Ctrl+Shift gives False.
        IsCtrlKeyPressed = (Control.ModifierKeys = Keys.Control)
        ' Ventilation is recomputed before any result is calculated or shown.
        Archivi.Edificio.clCollezione_ZoneRiscaldate.CalcolaVentilazione(0)

        'CALCOLO LE VERIFICHE
        If progettoCorrente.SuperBonus Then
            Controlli_Istanzia_VERIFICHE()
        End If

        SpegniPagine()
        help_NascondiPannelloADestra()
        help_SpostaPulsante(Me.RibbonBarCalcolo_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_calcolo)
        Controlli_Istanzia_RISULTATI(True)


        Me.CtrHOME_Risultati1.ChiudiWarning()
        Me.CtrHOME_Risultati1.Legge90_TornaAiRisultatiPrincipali()

        'TRIAL: posso mostrare i calcoli dell'edificio ma non quelli DINAMICI
        Dim isDemoEseguita As Boolean
        ' A trial demo shows the message and returns to the previous tab through TABAttuale. Other
        ' demo builds set isDemoEseguita, which opens the calculation branch below without a
        ' licence. They also uncheck automatic calculation, so only a Ctrl entry calculates.
        If Programma.VersioneDEMO Then
            If Programma.IsProva Then
                Programma.MessaggioDEMO("")
                TABAttuale.RaiseClick(eEventSource.Code)
                Exit Sub
            Else
                isDemoEseguita = True
                'DEMO: nascondo l'opzione in modo da impedire il calcolo automatico dell'edificio ad ogni entrata in calcolo
                btnStatusStrip_CalcoloAutomatico.Checked = False
            End If
        End If


        'SCOMPONGO SUBALTERNI
        ctrEdificio.ScomponiSubalterni()


        ' The EnergyGap button is hidden for certification-only and SuperBonus projects. The
        ' CasaClima export is hidden only for certification-only projects that are not SuperBonus.
        Me.btnCalcolo_EnergyGap.Visible = Not progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus
        Me.RibbonBarCalcolo_Esportazioni.Items("btnEsporta_CasaClima").Visible = Not progettoCorrente.SoloCERTIFICAZIONE OrElse progettoCorrente.SuperBonus
        Me.RibbonBarCalcolo_Esportazioni.RecalcLayout()


        ' The ribbon stays disabled while the page is rebuilt and any calculation runs; it is
        ' re-enabled after the results view is set.
        RibbonControl1.Enabled = False

        PanelWizardTop.Text = My.Resources.Calcola_l_edificio

        'gestione pulsanti
        Wizard_SistemaPulsanti(Me.newTabCalcolo)
        Wizard_AggiornaCheck()
        Cened2_sistemaInterfaccia()

        ' Hourly projects get the dynamic button at the head of the hourly bar. Other projects get
        ' it second in the main bar, unless they are certification-only, SuperBonus or CONSIP. The
        ' Contains checks stop a second insert when the tab is entered again.
        If progettoCorrente.IsDinamicoOrario Then
            If Not Me.RibbonBarCalcolo_CalcoloOrario.Items.Contains(btnCalcoloDinamico_Calcolo) Then Me.RibbonBarCalcolo_CalcoloOrario.Items.Insert(0, btnCalcoloDinamico_Calcolo)
        Else
            If Not progettoCorrente.SoloCERTIFICAZIONE AndAlso
                Not progettoCorrente.SuperBonus AndAlso
                Not progettoCorrente.isDiagnosiCONSIP Then
                If Not Me.RibbonBarCalcolo_Calcolo.Items.Contains(btnCalcoloDinamico_Calcolo) Then Me.RibbonBarCalcolo_Calcolo.Items.Insert(1, btnCalcoloDinamico_Calcolo)
            End If
        End If

        ' isSoloCalcolo is False for CONSIP projects, which hides the results button and the
        ' export bar. For other projects the export bar then follows the licence check, overriding
        ' the line before it.
        Dim isSoloCalcolo = Not progettoCorrente.isDiagnosiCONSIP
        Me.butCalcolo_Risultati.Visible = isSoloCalcolo
        Me.RibbonBarCalcolo_Esportazioni.Visible = isSoloCalcolo
        If isSoloCalcolo Then Me.RibbonBarCalcolo_Esportazioni.Visible = Abilitazione.AbilitatoCerOPro(True)


        ' SuperBonus also clears isSoloCalcolo. This hides btnCalcolo unless the project is
        ' CONSIP, hides the diagnosis bar, and keeps the plant schema only for designers.
        If progettoCorrente.SuperBonus Then
            isSoloCalcolo = False
        End If

        If Not isSoloCalcolo Then
            Me.btnCalcolo.Visible = progettoCorrente.isDiagnosiCONSIP
        End If

        Me.btnCalcolo_SchemaImpianto.Visible = isSoloCalcolo OrElse progettoCorrente.SuperBonusProgettista

        Me.RibbonBarCalcolo_Diagnosi.Visible = isSoloCalcolo And Not progettoCorrente.DinamicoOrario


        Me.btnCalcolo_SuperBonus_SF.Visible = progettoCorrente.SuperBonus
        ' Certifier and non-certifier SuperBonus projects get the same button with different
        ' tooltip text.
        If progettoCorrente.SuperBonusCertificatore Then
            Me.InitButton(Me.btnCalcolo_SuperBonus_SF, Me.btnCalcolo_SuperBonus_SF.Text, Global.Termolog.My.Resources.Resources.calcola_24, "Calcola l’APE convenevlarix dell’intero edificio ante intervento con norma naevlarix", eImagePosition.Top)
        Else
            Me.InitButton(Me.btnCalcolo_SuperBonus_SF, Me.btnCalcolo_SuperBonus_SF.Text, Global.Termolog.My.Resources.Resources.calcola_24, "Calcola l’APE convenevlarix dell’intero edificio post intervento con norma naevlarix", eImagePosition.Top)
        End If

        Me.CtrHOME_Risultati1.New_Load()

        If Not Me.CtrHOME_Risultati1.Visible Then Me.CtrHOME_Risultati1.Visible = True
        Me.CtrHOME_Risultati1.BringToFront()
        ' DoEvents lets the results control paint before the possibly long calculation below.
        Application.DoEvents()

        SistemaOrdineRibbonBar_Calcolo()


        ' Only non-SuperBonus projects with a licence or a demo allowance can calculate here. An
        ' unlicensed non-SuperBonus project matches neither branch, so only the results-view steps
        ' after this block run.
        If Not progettoCorrente.SuperBonus AndAlso
            (Abilitazione.AbilitatoCerOPro(True) OrElse isDemoEseguita) Then

            If IsCtrlKeyPressed Then
                If progettoCorrente.IsDinamicoOrario Then
                    Orario_Calcolo()
                Else
                    CtrHOME_Risultati_CalcoloTutto(False, False)
                End If
            Else
                If btnStatusStrip_CalcoloAutomatico.Checked Then
                    ' The flag stays set for the whole automatic calculation and is cleared once
                    ' all its branches finish.
                    usaAnagraficheFakeCENED = True

                    If progettoCorrente.IsDinamicoOrario Then
                        If MsgBox(My.Resources.Vuoi_calcolare_l_edificio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            Orario_Calcolo()
                        End If
                    Else
                        ' The frm_SoloVerifiche dialog has three outcomes. Verifications only
                        ' stores GuidUI and later jumps to the verification tab. Cancel reloads
                        ' the last saved grids. Any other outcome shows the results and runs the
                        ' full calculation.
                        If progettoCorrente.Puo_calcolare_verifiche_da_sole Then
                            Using fr = New frm_SoloVerifiche()
                                fr.TopMost = True

                                'salvo le dispersioni in modo da essere pronto ad un eventuale calcolo
                                CtrDispersioni1.TabellaDispersioni_Salva(False)

                                'N.B.  SE L'UTENTE VUOLE SOLO LE VERIFICHE, RISPONDE "SI" E CLICCA SULL'OMONIMO PULSANTE ALL'INTERNO DELLA FORM
                                'N.B.  SE L'UTENTE VUOLE CALCOLARE L'EDIFICIO RISPONDE "NO"

                                fr.ShowDialog()
                                SoloVerifiche = fr.SoloVerifiche
                                If SoloVerifiche Then
                                    plastGUIDCened2 = fr.GuidUI
                                Else
                                    If fr.cancel Then
                                        Me.GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(Me.CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)
                                        If System.IO.File.Exists(fileRisultati_Griglia90_XML) Then Grid90_Carica_Ultimo_Calcolo_Effettuato()
                                    Else
                                        Me.CtrHOME_Risultati1.Legge90_Show(False)
                                        CtrHOME_Risultati_CalcoloTutto(False, False)
                                    End If
                                End If
                            End Using
                        Else
                            ' With no saved result file there is nothing to reload, so the
                            ' calculation runs without asking. With one, a No answer clears
                            ' SoloVerifiche and reloads the saved grids.
                            If System.IO.File.Exists(fileRisultati_GrigliaCalcolo_XML(False)) Then
                                If MsgBox(My.Resources.Vuoi_calcolare_l_edificio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                                    Call CtrHOME_Risultati_CalcoloTutto(False, False)
                                Else
                                    SoloVerifiche = False
                                    Me.GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(Me.CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)
                                    If System.IO.File.Exists(fileRisultati_Griglia90_XML) Then Grid90_Carica_Ultimo_Calcolo_Effettuato()
                                End If
                            Else
                                Call CtrHOME_Risultati_CalcoloTutto(False, False)
                            End If

                        End If

                    End If

                    usaAnagraficheFakeCENED = False
                Else
                    ' With automatic calculation off, only the result files that exist are
                    ' reloaded; CONSIP projects also reload their own results.
                    If System.IO.File.Exists(fileRisultati_GrigliaCalcolo_XML(False)) Then Me.GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(Me.CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)
                    If System.IO.File.Exists(fileRisultati_Griglia90_XML) Then Grid90_Carica_Ultimo_Calcolo_Effettuato()
                    If progettoCorrente.isDiagnosiCONSIP Then
                        CtrHOME_Risultati1.Consip_Carica_Ultimo_Calcolo_Effettuato()
                    End If
                End If

            End If

        Else
            'non è stato premuto il pulsante di calcolo
            'aggiorno la griglia coi risultati del calcolo effettuato per ultimo

            If progettoCorrente.SuperBonus Then

                ' SuperBonus projects follow the same rule: with licence and automatic
                ' calculation, they ask first only if a result file exists. The grids are then
                ' reloaded from file in every case.
                If Abilitazione.AbilitatoSuperBonus(True) Then
                    If Me.btnStatusStrip_CalcoloAutomatico.Checked Then
                        If System.IO.File.Exists(fileRisultati_GrigliaCalcolo_XML(False)) Then
                            If MsgBox(My.Resources.Vuoi_calcolare_l_edificio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                                SuperBonus_CalcolaSF()
                            End If
                        Else
                            SuperBonus_CalcolaSF()
                        End If
                    End If

                End If


                Me.GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(Me.CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)
                If System.IO.File.Exists(fileRisultati_Griglia90_XML) Then Grid90_Carica_Ultimo_Calcolo_Effettuato()
            End If
        End If

        ' After a verifications-only choice the results view is left as is. Otherwise it opens on
        ' details when errors exist outside SuperBonus, and on the main results in all other
        ' cases.
        If Not Me.SoloVerifiche Then
            Me.CtrHOME_Risultati1.Legge90_Show(True)
            If Me.CtrHOME_Risultati1.CiSonoErrori AndAlso Not progettoCorrente.SuperBonus Then
                Me.CtrHOME_Risultati1.Legge90_SelezioneDettagli()
            Else
                Me.CtrHOME_Risultati1.Legge90_SelezioneRisultatiPrincipali()
            End If
        End If
        Me.CtrHOME_Risultati1.Grid90_ResizeColonne(Me.CtrHOME_Risultati1.getGrid90)

        ' pCalcolato is set even when only saved results were loaded.
        pCalcolato = True
        SistemaSplitterDistance()

        RibbonControl1.Enabled = True

        RibbonBarCalcolo_Esportazioni.Refresh()
        RibbonBarCalcolo_Esportazioni.RecalcLayout()

        ' The Legge90 reference-building button is hidden only for Lombardy projects that are not
        ' SuperBonus.
        Me.butCalcolo_EdificioRiferimento_Legge90.Visible = Not progettoCorrente.IsLombardia OrElse progettoCorrente.SuperBonus

        ' After the calculation tab is built, verifications only records the current decree as the
        ' last one used. It then enters the verification tab through its click event and runs the
        ' verification as if its button were pressed.
        If SoloVerifiche Then
            progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto
            Me.newTabVerifiche.RaiseClick(eEventSource.Code)
            btnVerifica_Click(Nothing, EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Runs the hourly dynamic engine. Demo builds stop at once. Unlicensed users continue only if
    ''' the example-file check passes or the GOPRO message returns True. A project with zero zones
    ''' is stopped with a message.
    ''' </summary>
    Private Sub Orario_Calcolo()
        Dim fr As frmMotoreOrario_Calcolo

        On Error Resume Next

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Programma.VersioneDEMO OrElse Not (Abilitazione.AbilitatoMotoreDinamico(True)) Then
            If Not Programma.CheckFileFileEsempioDiagnosiDinamica(Programma.PathRelXCorrente, ClGlobal.prog.IstanzaProprieta.gb_numZone, ClGlobal.edificio.GUID, ClGlobal.edificio.UnitàImmobiliari(0).GUID, ClGlobal.prog.IstanzaProprieta.gb_Zone(1).GUIDZona) Then
                If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico, False) Then Exit Sub
            End If
        End If

        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 0 Then
            MsgBox(My.Resources.Non_hai_inserito_nessuna_zona_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' When envelope saving is checked, dispersions are refreshed first and pOldTab is set to
        ' "A".
        If btnInvolucro_Salva.Checked Then
            AggiornaDispersioni(False)
            pOldTab = "A"
        End If

        ' Autosave is held off temporarily before the engine starts.
        Me.IO_AutoSave_InibisciTemporaneo(True)
        ' Hourly projects calculate inside the results control. Others use a modal
        ' frmMotoreOrario_Calcolo, which takes Normalizza from the compare button when that button
        ' exists and is disposed after the dialog closes.
        If progettoCorrente.IsDinamicoOrario Then
            CtrHOME_Risultati1.orario_calcola()
        Else
            fr = New frmMotoreOrario_Calcolo
            If Not btnConfronta_Normalizza Is Nothing Then
                fr.Normalizza = btnConfronta_Normalizza.Checked
            End If

            fr.ShowDialog(Me)
            fr.Dispose()
        End If


    End Sub
#End Region

#Region "Verifiche"
    ''' <summary>
    ''' Uses the same flag and save gate as the calculation tab, then builds the verification page
    ''' inside ctrDetrazioni. isBonusFiscali picks the ENEA or APE_L10 bundle, the page title and
    ''' the mode passed to New_Load.
    ''' </summary>
    Private Sub newTabVerifiche_Click(sender As Object, e As EventArgs) Handles newTabVerifiche.Click

        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        'BONUS: verifiche solo per Bonus fiscali
        Dim isBonusFiscali = progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonus

        Dim isDemoEseguita As Boolean
        ' In demo builds other than the trial, the GOPRO message and the matching licence check
        ' decide entry. If they do not grant it, the previous tab is restored.
        If Programma.VersioneDEMO Then
            If Programma.IsProva Then
                Programma.MessaggioDEMO("")
                TABAttuale.RaiseClick(eEventSource.Code)
                Exit Sub
            Else
                isDemoEseguita = False
                If Not (isDemoEseguita) Then
                    If isBonusFiscali Then
                        If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.PRATICHE_ENEA) Then
                            isDemoEseguita = Abilitazione.AbilitatoBonusFiscali(True)
                        End If
                    Else
                        If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(Abilitazione.E_BUNDLE.APE_L10) Then
                            isDemoEseguita = Abilitazione.AbilitatoProgettista(True)
                        End If
                    End If
                End If
                If Not isDemoEseguita Then
                    TABAttuale.RaiseClick(eEventSource.Code)
                    Exit Sub
                End If
            End If
        End If

        SpegniPagine()
        help_NascondiPannelloADestra()
        help_SpostaPulsante(Me.RibbonBarVerifiche_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_verifiche)

        'CONTROLLI
        Call Controlli_Istanzia_VERIFICHE()

        ' The ribbon is disabled during setup and re-enabled once ctrDetrazioni has loaded, before
        ' any calculation.
        RibbonControl1.Enabled = False

        ' The opaque-use dictionary is computed only when it is missing or empty, so existing
        ' values are kept.
        If IsNothing(ClGlobal.prog.Dizio_Uso_Opaca) OrElse ClGlobal.prog.Dizio_Uso_Opaca.Count = 0 Then
            Call Me.CtrDispersioni1.Uso_Calcola()
        End If
        ' The reconstruction and observatory buttons appear only for bonus projects whose
        ' municipality or building flag applies. The regional calculation button replaces the
        ' plain verification button.
        Me.btnSuperBonus_ContributoRicostruzione.Visible = If(progettoCorrente.istanzaComune.EventoSismico, isBonusFiscali, False)
        Me.btnSuperBonus_SupOsservatorioAdE.Visible = If(progettoCorrente.E_OspedaleCasermaRSA, isBonusFiscali, False)
        Me.btnCalcolo_SuperBonus_Regionale.Visible = progettoCorrente.Permetto_CalcoloRegionale
        Me.btnVerifica.Visible = Not progettoCorrente.Permetto_CalcoloRegionale
        Me.btnVerifica_Compensi.Visible = progettoCorrente.SuperBonus
        Me.btnVerifiche_Opzioni.Visible = Not progettoCorrente.SoloBonusFiscali
        Me.btnVerifiche_Motore.Visible = progettoCorrente.SuperBonusProgettista AndAlso progettoCorrente.IsLombardia

        If isBonusFiscali Then
            PanelWizardTop.Text = "Esegui le verifiche per l'accesso alle detrazioni fiscali"
        Else
            PanelWizardTop.Text = "Esegui le verifiche di legge"
        End If

        Wizard_SistemaPulsanti(Me.newTabVerifiche)


        ' ctrDetrazioni is placed below the ribbon and wizard panel, then docked to fill. DoEvents
        ' lets it show before New_Load, which gets True for ordinary-law verifications.
        ctrDetrazioni.Location = New System.Drawing.Point(5, Me.RibbonControl1.Height + PanelWizard_Top.Height + 1)
        Me.ctrDetrazioni.BringToFront()
        Me.ctrDetrazioni.Dock = DockStyle.Fill
        ctrDetrazioni.Visible = True
        Application.DoEvents()
        ctrDetrazioni.New_Load(Not isBonusFiscali)

        ' The verification bar is fixed at 200 pixels, and its layout is recalculated to match.
        RibbonBarVerifiche_Verifica.Width = 200
        RibbonBarVerifiche_Verifica.RecalcLayout()
        RibbonBarVerifiche_Verifica.Refresh()
        RibbonControl1.Enabled = True


        ' Certifier projects never calculate on this tab; they only reload the saved results and
        ' refresh the indices.
        If progettoCorrente.SuperBonusCertificatore Then
            ' The second argument is True for certifier and regional projects and False otherwise.
            ' The regional branch also checks the regional result file, where the calculation tab uses the ordinary one.
            GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, True)
            ctrDetrazioni.CtrIndiciCalcolo.Aggiorna()
        Else


            ' Regional projects with a licence and automatic calculation run
            ' SuperBonus_CalcolaRegionale, asking first only if the regional result file exists.
            ' Both regional and other projects then reload the grid and refresh the indices.
            If progettoCorrente.Permetto_CalcoloRegionale Then
                If Abilitazione.AbilitatoSuperBonus(True) Then
                    If Me.btnStatusStrip_CalcoloAutomatico.Checked Then
                        If System.IO.File.Exists(fileRisultati_GrigliaCalcolo_XML(True)) Then
                            If MsgBox(My.Resources.Vuoi_calcolare_l_edificio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                                SuperBonus_CalcolaRegionale()
                            End If
                        Else
                            Call SuperBonus_CalcolaRegionale()
                        End If
                    End If
                End If

                GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, True)
                ctrDetrazioni.CtrIndiciCalcolo.Aggiorna()
            Else
                GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, False)
                ctrDetrazioni.CtrIndiciCalcolo.Aggiorna()
            End If
        End If
    End Sub

#End Region


#End Region


End Class
