' Builds the ribbon state for the report tab, handles the heating plant-type toggles, refreshes
' whichever tab is showing after structure data changes, runs the licence and trial checks at
' startup, and routes the form's keyboard shortcuts. Most routines begin with On Error Resume
' Next, so a failing statement is skipped and the routine carries on with the next one. Toggle
' buttons are set from project and building flags, and their CheckedChanged handlers ignore
' changes whose event source is Code. This lets the ribbon set buttons from code without running
' the save-and-select logic. Startup can end the whole process with End, either on a failed
' licence check or when the trial falls back to demo mode.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Edificio
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti.Programma
Imports System.Web
Imports WebServiceRalvaLin.frmLogin
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Syncs the report ribbon with the current project. It hides optional service groups, sets
    ''' each service's three-way plant buttons and then fixes the bar layout.
    ''' </summary>
    Private Sub RibbonRelazione_2008_2014()

        On Error Resume Next

        ' Skipped while the general-data control is still loading, so that half-loaded values are
        ' not shown or saved.
        If ctrHOME_datiGenerali1.StoCaricandoIDati Then Exit Sub

        ' Pending edits are saved before the buttons are read from the model. If saving fails, the
        ' ribbon is left untouched.
        If ctrHOME_datiGenerali1.Modificato Then
            If Not ctrHOME_datiGenerali1.Registra(True) Then Exit Sub
        End If

        btnRelazione_RISC_NOimpianto.Visible = True      'visualizzo il bottone nonostante sia invisibile
        ItemContainerW.Visible = True
        ItemContainerW2.Visible = True
        ItemContainerC.Visible = True
        ItemContainerC2.Visible = True
        ' V, L and T groups are hidden in the ApeSmart mode. The B groups also need the project
        ' not to be certification-only. For example, ApeSmart False with SoloCERTIFICAZIONE True
        ' shows V, L and T but hides B.
        Dim YN As Boolean = Not ApeSmart
        ItemContainerV.Visible = YN
        ItemContainerV2.Visible = YN
        ItemContainerL.Visible = YN
        ItemContainerL2.Visible = YN
        ItemContainerT.Visible = YN
        ItemContainerT2.Visible = YN
        YN = YN And Not progettoCorrente.SoloCERTIFICAZIONE
        ItemContainerB.Visible = YN
        ItemContainerB2.Visible = YN

        RibbonBarRelazione_DatiGenerali.Visible = Not pBonusFiscali

        SistemaOrdineRibbonBar_Servizi()

        ' For heating, cooling and hot water alike, the "no plant" flag takes priority and clears
        ' both other buttons. Otherwise the building's centralized flag picks centralized or
        ' autonomous, so exactly one button ends up checked.
        If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
            btnRelazione_RISC_NOimpianto.Checked = True
            btnRelazione_RISC_Termoautonomo.Checked = False
            btnRelazione_RISC_Centralizzato.Checked = False
        Else
            btnRelazione_RISC_NOimpianto.Checked = False
            btnRelazione_RISC_Termoautonomo.Checked = Not pEdificio.CENTRALIZZATO_Riscaldamento
            btnRelazione_RISC_Centralizzato.Checked = pEdificio.CENTRALIZZATO_Riscaldamento
        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            btnRelazione_ACS_NOimpianto.Checked = True
            btnRelazione_ACS_Termoautonomo.Checked = False
            btnRelazione_ACS_Centralizzato.Checked = False
        Else
            btnRelazione_ACS_NOimpianto.Checked = False
            btnRelazione_ACS_Termoautonomo.Checked = Not pEdificio.CENTRALIZZATO_ACS
            btnRelazione_ACS_Centralizzato.Checked = pEdificio.CENTRALIZZATO_ACS
        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            btnRelazione_RAFF_NOimpianto.Checked = True
            btnRelazione_RAFF_Termoautonomo.Checked = False
            btnRelazione_RAFF_Centralizzato.Checked = False
        Else
            btnRelazione_RAFF_NOimpianto.Checked = False
            btnRelazione_RAFF_Termoautonomo.Checked = Not pEdificio.CENTRALIZZATO_Raffrescamento
            btnRelazione_RAFF_Centralizzato.Checked = pEdificio.CENTRALIZZATO_Raffrescamento
        End If

        ConfiguraPulsantePassaggio_SI_NO_Impianto_V_L_T(E_SINGOLO_SERVIZIO.V)
        ConfiguraPulsantePassaggio_SI_NO_Impianto_V_L_T(E_SINGOLO_SERVIZIO.L)
        ConfiguraPulsantePassaggio_SI_NO_Impianto_V_L_T(E_SINGOLO_SERVIZIO.T)

        ConfiguraPulsantePassaggio_SI_NO_Sistemi_BACS()

        ' The layout is recalculated last, after every group's visibility has been set.
        Resize_RibbonBar_Servizi()

    End Sub

    ''' <summary>
    ''' Only user clicks act here, because changes made from code, such as those in
    ''' RibbonRelazione_2008_2014, return at once.
    ''' </summary>
    Private Sub btnRelazione_RISC_Centralizzato_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RISC_Centralizzato.CheckedChanged
        On Error Resume Next
        If e.EventSource = eEventSource.Code Then Exit Sub
        ' Unsaved general data is written together with the current button states, so the saved
        ' plant type matches what the user clicked. If the save fails, the selection step is not
        ' reached.
        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = btnRelazione_RISC_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_Riscaldamento = btnRelazione_RISC_Centralizzato.Checked
            If Not ctrHOME_datiGenerali1.Registra(False) Then Exit Sub

        End If

        RibbonRISC_SelezionaPulsante_2014(btnRelazione_RISC_Centralizzato)
    End Sub

    ''' <summary>
    ''' Same save-then-select flow as the centralized handler.
    ''' </summary>
    Private Sub btnRelazione_RISC_Termoautonomo_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RISC_Termoautonomo.CheckedChanged
        On Error Resume Next

        If e.EventSource = eEventSource.Code Then Exit Sub
        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = btnRelazione_RISC_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_Riscaldamento = btnRelazione_RISC_Centralizzato.Checked
            If Not ctrHOME_datiGenerali1.Registra(False) Then Exit Sub
        End If

        ' Switching to autonomous heating clears the plant-sharing flag on every central plant of
        ' the building.
        For Each CENTRALE As cl_CentraleTermica In pEdificio.CentraliTermiche
            CENTRALE.RipartisciImpianto = False
        Next
        RibbonRISC_SelezionaPulsante_2014(btnRelazione_RISC_Termoautonomo)
    End Sub

    ''' <summary>
    ''' Sets the NO/YES pair for ventilation, lighting or transport from the project's no-plant
    ''' flag. The NO button mirrors the flag and the YES button gets its opposite.
    ''' </summary>
    Private Sub ConfiguraPulsantePassaggio_SI_NO_Impianto_V_L_T(SingoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        Dim valore As Boolean = False
        Dim bActive As DevComponents.DotNetBar.CheckBoxItem = Nothing
        Dim bOpposite As DevComponents.DotNetBar.CheckBoxItem = Nothing

        Select Case SingoloServizio
            Case E_SINGOLO_SERVIZIO.V
                valore = progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
                bActive = btnRelazione_VENT_NOimpianto : bOpposite = btnRelazione_VENT_SIimpianto
            Case E_SINGOLO_SERVIZIO.L
                valore = progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
                bActive = btnRelazione_ILL_NOimpianto : bOpposite = btnRelazione_ILL_SIimpianto
            Case E_SINGOLO_SERVIZIO.T
                valore = progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
                bActive = btnRelazione_TRA_NOimpianto : bOpposite = btnRelazione_TRA_SIimpianto
        End Select

        bActive.Checked = valore
        bOpposite.Checked = Not valore

    End Sub
    ''' <summary>
    ''' Same NO/YES mirroring for the BACS flag.
    ''' </summary>
    Private Sub ConfiguraPulsantePassaggio_SI_NO_Sistemi_BACS()
        On Error Resume Next
        Dim valore As Boolean = progettoCorrente.EdificioNonDotatoDiSistemi_BACS
        btnRelazione_BACS_NO.Checked = valore
        btnRelazione_BACS_SI.Checked = Not valore
    End Sub
    Private Sub Resize_RibbonBar_Servizi()
        On Error Resume Next
        ' DoEvents lets pending UI messages run before the bar is forced to a fixed width with
        ' item autosizing off, and its layout is rebuilt.
        Application.DoEvents()
        RibbonBarRelazione_DatiGenerali.AutoSizeItems = False
        RibbonBarRelazione_DatiGenerali.Width = 800
        RibbonBarRelazione_DatiGenerali.RecalcLayout()
    End Sub


    ''' <summary>
    ''' Recomputes the project's structures in the temporary folder, then refreshes the active tab
    ''' and the dispersion control's structure dropdown.
    ''' </summary>
    Private Sub Relazione_AggiornamentoGeneraleStrutture()
        On Error Resume Next
        clDati.AggiornaStrutture(FolderTemp, progettoCorrente, Nothing)
        Relazione_AggiornaHome_DatiGenerali_Strutture()
        CtrDispersioni1.StruttureDD_Aggiorna()

    End Sub
    Sub Relazione_premutoSelezionaStrutture(Optional cosa As E_QUALE_STRUTTURA = E_QUALE_STRUTTURA.E_GENERICA)
        On Error Resume Next
        ' The licence check runs first and may end the process before any project work happens.
        Generale_controllaChiaveNelProgramma()

        If progettoCorrente Is Nothing Then Return

        ' The tab click is raised with source Code, so handlers that filter on the event source
        ' can tell it from a user click.
        newTabStrutture.RaiseClick(eEventSource.Code)
        Relazione_AggiornamentoGeneraleStrutture()
        CtrDispersioni1.AggiornaStrutture(True)

    End Sub
    ''' <summary>
    ''' Reloads only the control shown by the selected ribbon tab. Controls on other tabs are left
    ''' as they are until they are shown.
    ''' </summary>
    Sub Relazione_AggiornaHome_DatiGenerali_Strutture()
        On Error Resume Next

        If RibbonControl1.SelectedRibbonTabItem Is newTabRelazione Then
            ctrHOME_datiGenerali1.New_Load()

        ElseIf RibbonControl1.SelectedRibbonTabItem Is newTabStrutture Then
            CtrDispersioni1.Uso_Calcola()
            ' The structures control is created on first use, then given the form, project,
            ' building and temp folder.
            If CtrHOME_DatiGenerali_Strutture1 Is Nothing Then Controlli_Istanzia_STRUTTURE()

            CtrHOME_DatiGenerali_Strutture1.owner = Me
            CtrHOME_DatiGenerali_Strutture1.New_Load(progettoCorrente, pEdificio, FolderTemp)

            ' These buttons are available only when the project uses the analytical method for
            ' thermal bridges or for structures toward the ground.
            btnStrutture_Rel_Ponte.Enabled = progettoCorrente.boolAnalitico_PontiTermici
            btnStrutture_Rel_SuTerreno.Enabled = progettoCorrente.boolAnalitico_StruttureVersoTerreno
            CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.AggiornaUso()

        ElseIf RibbonControl1.SelectedRibbonTabItem Is newTabZone Then
            If CtrHOME_Zone1 IsNot Nothing Then CtrHOME_Zone1.New_Load()

        ElseIf RibbonControl1.SelectedRibbonTabItem Is NewTABImpianti Then
            ' Select Case True runs the first branch whose condition holds. The matching plant
            ' sub-tab's grid is re-initialised and reloaded, provided its control exists.
            Select Case True
                Case TabControlImpianti.SelectedTab Is TabH
                    If CtrHOME_ImpiantoH IsNot Nothing Then CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.init(Me) : CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Carica_Griglia(False)
                Case TabControlImpianti.SelectedTab Is TabC
                    If CtrHOME_ImpiantoC1 IsNot Nothing Then CtrHOME_ImpiantoC1.CtrLeZone1.init(Me) : CtrHOME_ImpiantoC1.CtrLeZone1.Carica_Griglia(False)
                Case TabControlImpianti.SelectedTab Is TabW
                    If CtrHOME_ACS1 IsNot Nothing Then CtrHOME_ACS1.CtrLeZone_Servizio_W1.init(Me) : CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(False)
                Case TabControlImpianti.SelectedTab Is TabG
                    If CtrHOME_Centrali1 IsNot Nothing Then CtrHOME_Centrali1.CtrLeZone1.init(progettoCorrente, FolderTemp, Me, pEdificio) : CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(False)
                Case TabControlImpianti.SelectedTab Is TabLT
                    Exit Sub

                Case TabControlImpianti.SelectedTab Is TabS

            End Select

        End If

    End Sub
    ''' <summary>
    ''' Picks which entity the 2013 certification refers to and returns its GUID through the ByRef
    ''' argument. With centralized heating it is the building itself. With a single dwelling unit it
    ''' is that unit. Otherwise the user chooses in a dialog, and cancelling returns False.
    ''' </summary>
    Function Relazione_Scegli_Certificazione_2013(ByRef GUID_Certificazione As String) As Boolean
        On Error Resume Next

        If pEdificio.CENTRALIZZATO_Riscaldamento Then
            GUID_Certificazione = pEdificio.GUID
            Relazione_Scegli_Certificazione_2013 = True

        ElseIf pEdificio.UnitàImmobiliari.Count = 1 Then 'SE C'È UN SOLO APPARTAMENTO SCEGLIAMO QUELLO

            GUID_Certificazione = pEdificio.UnitàImmobiliari.Item(0).GUID
            Relazione_Scegli_Certificazione_2013 = True

        Else
            ' Using disposes the dialog even though the result is returned from inside the block.
            Using frmQuale As New frmSeleziona_QualeUI_TermoautonomoH_2013(pEdificio)
                If frmQuale.ShowDialog = Windows.Forms.DialogResult.OK Then
                    GUID_Certificazione = frmQuale.GUID_UI
                    Return True
                Else
                    Return False
                End If
            End Using
        End If

    End Function

    ''' <summary>
    ''' Demo mode skips the check. When controllaPresenzaChiaveAllAvvio returns True, the flag
    ''' pterminato is set, the form closed and the process stopped with End, so no code after the
    ''' call runs.
    ''' </summary>
    Sub Generale_controllaChiaveNelProgramma()
        On Error Resume Next

        If VersioneDEMO Then Exit Sub

        If Abilitazione.controllaPresenzaChiaveAllAvvio Then
            pterminato = True
            Me.Close()
            Application.Exit()
            End

        End If
    End Sub
    ''' <summary>
    ''' Startup gate with three cases: demo mode does nothing, trial mode runs the online trial
    ''' flow, and otherwise the key check decides whether the program stops.
    ''' </summary>
    Private Sub Generale_controllaPresenzaChiaveAllAvvio()
        On Error Resume Next

        If VersioneDEMO Then : Exit Sub

        ElseIf IsProva() Then
            ' Err is cleared first, so a nonzero number afterwards points to a failure in the
            ' trial flow, which is reported as a bad installation before the program ends.
            Err.Clear()
            Prova_AvviaModalitaProva()

            If Err.Number Then
                MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Close() : Application.Exit() : End
            End If

            ' If the trial flow switched to demo mode, the program is closed as well.
            If VersioneDEMO Then
                Me.Close()
                Application.Exit()
                End
            End If

        ElseIf Abilitazione.controllaPresenzaChiaveAllAvvio Then
            Me.Close()
            Application.Exit()
            End

        End If

    End Sub
    ''' <summary>
    ''' Trial activation. Without an internet connection it falls back to demo mode. Otherwise it
    ''' logs in through the web-service login form and sets the trial/demo flags and the day count
    ''' NGP from the result.
    ''' </summary>
    Private Sub Prova_AvviaModalitaProva()
        On Error Resume Next

        'Verifichiamo su server se era in PROVA ma è scaduta

        Dim goON As Boolean = False
        Dim prog As Integer = 13
        Dim sMsg As String = ""

        If Not Programma.ConnessoInternet(goON, sMsg) Then
            MsgBox(My.Resources.ATTENZIONE_Per_utilizzare_la_p + "TERMOLOG" + My.Resources._è_necessario_che_il_computer_ + Chr(13) + My.Resources.Il_programma_verrà_ora_avviato, MsgBoxStyle.Information, "RalvaLin")

            ' Every demo fallback sets the same four values: trial expired, trial-and-demo,
            ' VersioneDEMO True and NGP 0.
            Set_ProvaScaduta(True)
            Set_ProvaEDemo(True)
            VersioneDEMO = True
            NGP = 0
            Exit Sub
        End If

        Dim frmLogin As WebServiceRalvaLin.frmLogin
        ' Clearing Err before construction means a nonzero number afterwards comes only from
        ' creating the login form, which is treated as a broken installation.
        Err.Clear()
        frmLogin = New WebServiceRalvaLin.frmLogin
        If Err.Number Then
            MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.Close() : Application.Exit() : End
        Else
            frmLogin.SettaProgramma(prog)
            frmLogin.Owner = Me
            frmLogin.ShowInTaskbar = True
            Dim TrialEnable As Boolean
            Dim ModoOffline As Boolean

            ' A silent login attempt comes first. TrialEnable is filled in by the call and decides
            ' whether a failed login goes straight to demo or shows the login dialog.
            If Not frmLogin.TentaLogIn(True, TrialEnable, ModoOffline, Abilitazione.CodiceClienteStrongAncheInTrial) Then
                If TrialEnable Then

                    If frmLogin.RichiestaOfferta Then
                        OffertaTRIAL()
                    End If

                    Set_ProvaScaduta(True)
                    Set_ProvaEDemo(True)
                    VersioneDEMO = True
                    NGP = 0

                Else
                    ' A successful interactive login enables the full program. NGP takes the first
                    ' of the two day counts from GetNumGiorni, and the second is not used.
                    If frmLogin.ShowDialog = DialogResult.OK Then
                        Set_ProvaScaduta(False)
                        Set_ProvaEDemo(False)
                        VersioneDEMO = False
                        Dim G1 As Integer, G2 As Integer
                        frmLogin.GetNumGiorni(G1, G2)
                        NGP = G1

                    Else
                        Set_ProvaScaduta(True)
                        Set_ProvaEDemo(True)
                        VersioneDEMO = True
                        NGP = 0
                    End If
                End If
            Else
                ' On a successful silent login, an offer is still shown if the login form asked
                ' for one, and the program runs out of demo with NGP from the first day count.
                If frmLogin.RichiestaOfferta Then
                    OffertaTRIAL()
                End If
                Dim G1 As Integer, G2 As Integer
                frmLogin.GetNumGiorni(G1, G2)
                NGP = G1
                Set_ProvaScaduta(False)
                Set_ProvaEDemo(False)
                VersioneDEMO = False

            End If
            ' The user's e-mail from the login form is stored whichever branch was taken.
            Set_Prova_Email(frmLogin.EmailUtente)
            frmLogin = Nothing
            Me.Refresh()
            Application.DoEvents()
        End If

    End Sub


    ''' <summary>
    ''' Keyboard shortcuts for the whole form. None run while pbloccatoPerNuovaRelazione is set. VB
    ''' cases do not fall through, so Escape, F and E do nothing here.
    ''' </summary>
    Private Sub frmTermolog_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        If pbloccatoPerNuovaRelazione Then Exit Sub


        Select Case e.KeyCode

            Case Windows.Forms.Keys.F6 '                                                                         MOTORE DI CALCOLO
                ' The calculation-engine window opens on F6 only when isLogicalInterno(False)
                ' returns True.
                If Programma.isLogicalInterno(False) Then
                    Using frmMotore As New frmMotoreCalcolo
                        frmMotore.ShowDialog()
                    End Using
                End If


            Case Windows.Forms.Keys.Escape
            Case Windows.Forms.Keys.F
            Case Windows.Forms.Keys.E
            Case Windows.Forms.Keys.L
                If e.Control Then btnSuperTab_Condividi.RaiseClick()
            Case Windows.Forms.Keys.N '                                                                         NUOVO
                If e.Control Then
                    IO_Nuova_Relazione(True, False)
                End If
            Case Windows.Forms.Keys.F5 '                                                                        CALCOLA
                ' On the comparison tab, F5 expands the SuperBonus calculation menu when that mode
                ' is on. Otherwise it runs the calculation directly if the button has no
                ' sub-items, or expands its menu if it does. On other tabs it opens the checks tab
                ' or the calculation tab.
                If RibbonControl1.SelectedRibbonTabItem Is newTABConfronta Then

                    If ClGlobal.prog.SuperBonus Then
                        btnCalcolo_SuperBonus_IN.Expanded = True
                    ElseIf btnConfronta_Calcola.SubItems.Count = 0 Then
                        btnConfronta_Calcola.RaiseClick(eEventSource.Code)
                    Else
                        btnConfronta_Calcola.Expanded = True
                    End If
                Else

                    If ClGlobal.prog.SoloBonusFiscali Then
                        newTabVerifiche.RaiseClick(eEventSource.Code)
                    Else
                        newTabCalcolo.RaiseClick(eEventSource.Code)
                    End If


                End If
            Case Windows.Forms.Keys.F12
                ' Ctrl+F12 opens and Shift+F12 saves. Any other modifier combination, such as
                ' Ctrl+Shift+F12, does neither.
                If e.Control And Not (e.Shift Or e.Alt) Then ' SONO SUPER TAB: CARICA
                    btnSuperTAB_Apri.RaiseClick(eEventSource.Code)
                End If
                If e.Shift And Not (e.Control Or e.Alt) Then ' SONO SUPER TAB: SALVA
                    btnSuperTAB_Salva.RaiseClick(eEventSource.Code)
                End If

            Case Windows.Forms.Keys.Delete '                                                                    CANCELLA RIGA
                If RibbonControl1.SelectedRibbonTabItem Is newTabZone Then
                    If CtrHOME_Zone1.CtrLeZone1.AdvTree1.Focused Then

                        ' The checks run in a fixed order and only the first deletable kind is
                        ' removed: thermal zone, then room, then non-heated zone, then dwelling
                        ' unit.
                        If CtrHOME_Zone1.CtrLeZone1.PossoEliminareZR Then '################################# ELIMINO ZONA
                            ZR_Elimina()

                        ElseIf CtrHOME_Zone1.CtrLeZone1.PossoEliminareLOCALE_2013() Then '################## ELIMINO LOCALE
                            LOCALE_Elimina()

                        ElseIf CtrHOME_Zone1.CtrLeZone1.PossoEliminareZNR Then '############################# ELIMINO ZONA NR
                            ZNR_Elimina()

                        ElseIf CtrHOME_Zone1.CtrLeZone1.PossoEliminareUI Then '############################# ELIMINO UI
                            btnUI_Elimina.RaiseClick(eEventSource.Code)
                        End If


                    End If
                ElseIf RibbonControl1.SelectedRibbonTabItem Is newTABConfronta Then
                    btnConfronta_Elimina.RaiseClick(eEventSource.Code)
                ElseIf RibbonControl1.SelectedRibbonTabItem Is NewTABImpianti Then
                    Select Case True
                        Case TabControlImpianti.SelectedTab Is TabH
                            ' Deleting in the plant grids happens only when the grid has focus, so
                            ' Delete typed in other fields is not intercepted.
                            If CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.AdvTree1.Focused Then  'CONTROLLO SE È FOCUSATO SUL GRID
                                btnSI_Elimina_SI.RaiseClick()
                            End If
                        Case TabControlImpianti.SelectedTab Is TabW
                            If CtrHOME_ACS1.CtrLeZone_Servizio_W1.AdvTree1.Focused Then  'CONTROLLO SE È FOCUSATO SUL GRID
                                btnSI_Elimina_SI.RaiseClick()
                            End If
                        Case TabControlImpianti.SelectedTab Is TabC
                            If CtrHOME_ImpiantoC1.CtrLeZone1.AdvTree1.Focused Then  'CONTROLLO SE È FOCUSATO SUL GRID
                                btnSI_Elimina_SI.RaiseClick()
                            End If
                        Case TabControlImpianti.SelectedTab Is TabG
                            If CtrHOME_Centrali1.CtrLeZone1.AdvTree1.Focused Then
                                ' In the central-plant tree, the kind of selected node picks which
                                ' delete button is raised. Solar PV and solar thermal panels share
                                ' one button.
                                Select Case CtrHOME_Centrali1.Selezione
                                    Case ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.CENTRALE_2014
                                        btnCentrali_Centrale_Elimina.RaiseClick(eEventSource.Code)
                                    Case ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.GENERATORE
                                        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.RaiseClick(eEventSource.Code)
                                    Case ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.FOTOVOLTAICO, ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.TERMICO
                                        btnCentrali_Pannelli_Elimina.RaiseClick(eEventSource.Code)
                                    Case ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.UTA
                                        btnCentrali_UTA_Elimina.RaiseClick(eEventSource.Code)
                                    Case ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO.ACCUMULO
                                        btnCentrali_Accumulo_Elimina.RaiseClick(eEventSource.Code)
                                End Select


                            End If
                        Case TabControlImpianti.SelectedTab Is TabLT

                        Case TabControlImpianti.SelectedTab Is TabS
                    End Select  'End of Select Case
                End If 'End of tabitem selection

            Case Windows.Forms.Keys.C '                                                                         COPIA
                If RibbonControl1.SelectedRibbonTabItem Is newTabZone Then
                    ' Copy and paste act only with Ctrl held and the zones tree focused.
                    If CtrHOME_Zone1.CtrLeZone1.AdvTree1.Focused And e.Control Then
                        CtrHOME_Zone1.CtrLeZone1.Copia()
                    End If
                End If
            Case Windows.Forms.Keys.V '                                                                         INCOLLA
                If RibbonControl1.SelectedRibbonTabItem Is newTabZone Then
                    If CtrHOME_Zone1.CtrLeZone1.AdvTree1.Focused And e.Control Then
                        CtrHOME_Zone1.CtrLeZone1.Incolla()
                    End If
                End If
            Case Windows.Forms.Keys.X
                If RibbonControl1.SelectedRibbonTabItem Is newTabZone Then
                    If CtrHOME_Zone1.CtrLeZone1.AdvTree1.Focused And e.Control Then
                    End If
                End If
            Case Windows.Forms.Keys.Return '                                                                    MODIFICA/ENTER
                If RibbonControl1.SelectedRibbonTabItem Is newTABConfronta Then
                    ' Enter edits the selected comparison item unless a text box in that control
                    ' has focus, so typing Enter in a field does not open an edit.
                    If ctrConfronta1.txt_focused Then Exit Sub
                    btnConfronta_Modifica.RaiseClick(eEventSource.Code)
                End If


            Case Windows.Forms.Keys.Insert '                                                                    INSERISCI
                If RibbonControl1.SelectedRibbonTabItem Is newTABConfronta Then
                    btnConfronta_Nuovo.RaiseClick(eEventSource.Code)
                End If
        End Select


        ' Whatever the Select did, on the envelope tab the key is also passed on to the Ig1 grid
        ' when it is visible and reports that it can handle keys.
        If TABAttuale Is newTabInvolucro Then
            If CtrDispersioni1.Ig1.Visible Then
                If CtrDispersioni1.Ig1.Interfaccia_CanDoKeyDown Then
                    CtrDispersioni1.Ig1.Interfaccia_DoKeyDown(sender, e)
                End If

            End If
        End If

    End Sub
End Class
