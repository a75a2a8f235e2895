Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.FunzioniModuli
Imports TERMOLOG.Strumenti


Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Runs a what-if calculation. It swaps in the scenario temperatures, calculates, copies each
    ''' terminal's flow and power into its Scenario fields, restores the originals, recalculates
    ''' normally, then shows both sets of results.
    ''' </summary>
    Private Sub CalcoloScenario()

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        'apri finestra di dialog per scegliere le modifiche
        Dim frmS As New frmScenario
        frmS.pImpianto = Ig1.pImpianto
        frmS.pEdificio = Ig1.pEdificio

        If frmS.ShowDialog = DialogResult.OK Then
            'resta qui a gestio scenario
            'memorisco le temp originali

            Dim PrevTMandata As Single = Ig1.pImpianto.TMandata
            Dim PrevDeltaTMandata As Single = Ig1.pImpianto.DeltaT
            'uso le nuove temp
            Ig1.pImpianto.TMandata = Ig1.pImpianto.Scenario_TMandata
            Ig1.pImpianto.DeltaT = Ig1.pImpianto.Scenario_DeltaT

            Dim frmR As frmRisultatiScenario

            'se ho scelto di cambiare solo le delle caldaie
            Dim i As Integer
            Dim PrevTfGen(Ig1.pImpianto.collOggetti.Count) As Single
            Dim PrevDeltaGen(Ig1.pImpianto.collOggetti.Count) As Single

            ' Generators take the scenario supply temperature and delta only when Scenario_SostGen
            ' is set. Otherwise they keep their own Tf and DeltaTemp while the plant-level values
            ' change.
            For i = 0 To Ig1.pImpianto.collOggetti.Count - 1
                If Ig1.pImpianto.Scenario_SostGen Then
                    If Ig1.pImpianto.collOggetti(i).isGeneratore Then

                        'uso le nuove
                        PrevTfGen(i) = CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.Tf
                        PrevDeltaGen(i) = CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.DeltaTemp

                        CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.Tf = Ig1.pImpianto.Scenario_TMandata
                        CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.DeltaTemp = Ig1.pImpianto.Scenario_DeltaT

                    End If
                End If

            Next

            'effettuo il calcolo
            Me.CalcoloSenzaRisultati(True, True)

            'lo effettuo sull'impianto
            'dopo il calcolo memorizzo nelle properties. le condizioni originali
            'e scrivo la portata nello scenario

            For i = 0 To Ig1.pImpianto.collOggetti.Count - 1

                Select Case True
                    ' Select Case True runs only the first branch whose flag is True, so an object
                    ' flagged as more than one terminal type gets only that branch's scenario
                    ' values copied.
                    Case Ig1.pImpianto.collOggetti(i).isRadiatore
                        'qui scrivo gia la portata calcolata dallo scenario
                        CType(Ig1.pImpianto.collOggetti(i), clRadiatore).EfficienzaScenario = CType(Ig1.pImpianto.collOggetti(i), clRadiatore).Efficienza
                        CType(Ig1.pImpianto.collOggetti(i), clRadiatore).PortataScenario = CType(Ig1.pImpianto.collOggetti(i), clRadiatore).istanzaCalcolo.Portata
                        CType(Ig1.pImpianto.collOggetti(i), clRadiatore).WattGeneratiScenario = CType(Ig1.pImpianto.collOggetti(i), clRadiatore).WattGenerati
                        CType(Ig1.pImpianto.collOggetti(i), clRadiatore).WattScenario = CType(Ig1.pImpianto.collOggetti(i), clRadiatore).Watt
                    Case Ig1.pImpianto.collOggetti(i).isPannello
                        CType(Ig1.pImpianto.collOggetti(i), clPannello).qPannelloScenario = CType(Ig1.pImpianto.collOggetti(i), clPannello).qPannello
                        CType(Ig1.pImpianto.collOggetti(i), clPannello).PortataScenario = CType(Ig1.pImpianto.collOggetti(i), clPannello).istanzaCalcolo.Portata
                        CType(Ig1.pImpianto.collOggetti(i), clPannello).WattGeneratiScenario = CType(Ig1.pImpianto.collOggetti(i), clPannello).WattGenerati
                        CType(Ig1.pImpianto.collOggetti(i), clPannello).WattScenario = CType(Ig1.pImpianto.collOggetti(i), clPannello).Watt
                    Case Ig1.pImpianto.collOggetti(i).isVentilConvettore
                        CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).PortataScenario = CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).istanzaCalcolo.Portata
                        CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).WattGeneratiScenario = CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).WattGenerati
                        CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).WattScenario = CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).Watt
                        CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).QNomScenario = CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).QNom
                End Select

            Next

            'ripristino le originali
            For i = 0 To Ig1.pImpianto.collOggetti.Count - 1
                ' Generators are put back under the same Scenario_SostGen condition that changed
                ' them, so generators not touched by the scenario keep their own settings.
                If Ig1.pImpianto.Scenario_SostGen Then
                    If Ig1.pImpianto.collOggetti(i).isGeneratore Then
                        CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.Tf = PrevTfGen(i)
                        CType(Ig1.pImpianto.collOggetti(i), clGeneratore).istanzaDisegno.DeltaTemp = PrevDeltaGen(i)
                    End If
                End If
            Next


            ' The plant's own temperatures are restored before the second calculation, so the
            ' normal results are rebuilt from the original conditions. The results window then
            ' shows both the stored scenario values and the normal values.
            Ig1.pImpianto.TMandata = PrevTMandata
            Ig1.pImpianto.DeltaT = PrevDeltaTMandata
            'effettuo un calcolo senza scenario per essere ok!
            Me.CalcoloSenzaRisultati(True)

            frmR = New frmRisultatiScenario
            AddHandler frmR.ricaricaMenùStampa, AddressOf ricaricaTreeViewStampa

            frmR.pImpianto = Ig1.pImpianto
            frmR.pEdificio = Ig1.pEdificio
            frmR.calcolo = Ig1.pCalcoliImpianto

            frmR.ShowDialog()

            ' The handler is removed after the modal dialog closes, so the results window keeps no
            ' reference to this form.
            RemoveHandler frmR.ricaricaMenùStampa, AddressOf ricaricaTreeViewStampa
            frmR.Dispose()

            Statistica.Stat_Funzione(Statistica.E_STATISTICA.Impianti_Avvio, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong, "CALC SCENARIO")

        End If
        frmS.Dispose()

    End Sub

    Private Sub calcoloOpzioni()
        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next
        Dim f As New frmOpzioniCalcolo
        f.Impianto = Ig1.pImpianto

        f.ShowDialog()

    End Sub


    ''' <summary>
    ''' Only warns when no terminal has an imposed pitch; the verification still runs with unit
    ''' dimensions.
    ''' </summary>
    Private Sub CalcoloCheckVerifica()

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        Dim cont As Integer
        Dim i As Integer

        For i = 0 To Ig1.pImpianto.collOggetti.Count - 1

            Select Case True
                Case Ig1.pImpianto.collOggetti(i).isRadiatore
                    If CType(Ig1.pImpianto.collOggetti(i), clRadiatore).PassoImposto <> 0 Then cont += 1
                Case Ig1.pImpianto.collOggetti(i).isPannello
                    If CType(Ig1.pImpianto.collOggetti(i), clPannello).PassoImposto <> 0 Then cont += 1
                Case Ig1.pImpianto.collOggetti(i).isVentilConvettore
                    If CType(Ig1.pImpianto.collOggetti(i), clVentilconvettore).PassoImposto <> 0 Then cont += 1
            End Select
        Next

        If cont = 0 Then
            Dim messaggio As String = "Non hai indicato le dimensioni dei TERMINALI. Questa tipologia di analisi è più adatta ai casi in cui si conoscono le dimensioni o il passo dei terminali. Per specificare le dimensioni usa il comando Emettitori. Ora verifico con dimensioni unitarie"
            If Programma.opzioniGenerali.impianti.WarnVerificaTerminali Then
                Dim f As New frmMsgBox(messaggio)
                f.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Snaps each panel's imposed pitch to the nearest value in its semicolon-separated Passi list
    ''' and uses that value for both the imposed and the calculation pitch.
    ''' </summary>
    Private Sub CalcoloCheckPassi()

        'fa il check di tutti i terminali per vedere se il passo e' selezionato dall'elenco
        'e in caso lo porta al passo piu vicino. Utile in caso di reimportazione di impianti
        'non generati con Termolog
        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        Dim i As Integer
        Dim p As clPannello

        Dim deltaOK As String
        Dim delta As Single

        Dim arrP As String()

        For i = 0 To Ig1.pImpianto.collOggetti.Count - 1

            Select Case True
                Case Ig1.pImpianto.collOggetti(i).isPannello

                    ' The implicit conversion relies on isPannello being true for this object.
                    p = Ig1.pImpianto.collOggetti(i)

                    If p.PassoImposto <> 0 Then
                        'è impostato il passo e non la larg, devo vedere se è ok

                        arrP = p.Passi.Split(";")
                        delta = 1000
                        deltaOK = p.PassoImposto
                        For Each v As String In arrP
                            If v = "" Then Continue For

                            ' Strict less-than keeps the first listed pitch on a tie. For example,
                            ' PassoImposto 12 with Passi "10;14;20" gives 10 (delta 2 against 2
                            ' for 14, first wins). Values 1000 or more away are never picked.
                            If Math.Abs(p.PassoImposto - Val(v)) < delta Then
                                delta = Math.Abs(p.PassoImposto - Val(v))
                                deltaOK = Val(v)
                            End If
                        Next

                        p.PassoImposto = deltaOK
                        p.PassoDiCalcolo = deltaOK


                    End If

                ' Radiators and fan coils are left unchanged; only panels are snapped to a listed
                ' pitch.
                Case Ig1.pImpianto.collOggetti(i).isRadiatore
                Case Ig1.pImpianto.collOggetti(i).isVentilConvettore
            End Select
        Next


    End Sub

    ''' <summary>
    ''' ''''''SUB CHE ESEGUE IL CORRETTO CALCOLO SENZA AGGIORNARE I RISULTATI; DA USARE IN ALTRE SUBROUTINES
    ''' </summary>
    Private Sub CalcoloSenzaRisultati(Optional ByVal Verifica As Boolean = False, Optional scenario As Boolean = False)

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        ' An expired trial blocks every calculation that goes through this routine.
        If Programma.IsProva And Programma.ProvaScaduta Then
            'la prova è scaduta
            'inviare messaggio per bloccare tutte le funzioni
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Impianti_IlluminaCalcolo, False) Then
            Exit Sub
        End If

        ' Old results, null pipes and stale panel areas are cleared before the calculation tree is
        ' built from the plant.
        Ig1.Impianti_EliminaRisultati()
        Ig1.Impianti_EliminaTubiNulli()
        Ig1.Impianti_AggiornaAreePannelli()


        'carica le collections con i ris calcolo
        Ig1.pImpianto.RicalcolaCodici() '231031 - per evitare pannelli con stesso codice
        ' A new calculation object is created on every run, so no results from a previous run are
        ' reused.
        Ig1.pCalcoliImpianto = New clCalcoliImpianto(Ig1.pImpianto)
        ' The virtual generator exists only for the duration of the calculation. With On Error
        ' Resume Next, the removal below still runs if the calculation fails.
        Ig1.pCalcoliImpianto.CreaGeneratoreVirtuale()  'aggiunge il generatore fittizio per il calcolo
        Ig1.pCalcoliImpianto.calcolo_CreaAlbero(False) 'crea l'albero per il calcolo per poco tempo
        'calcolo=false prima non c'era era diverso!!!
        'deltat normale True sempre passato, se false effettua il calcolo a n riq

        Ig1.pCalcoliImpianto.EffettuaCalcoloCompleto(Ig1.pImpianto.Usa442, True, Verifica, scenario)

        Ig1.pCalcoliImpianto.EliminaGeneratoreVirtuale()  'elimina il generatore fittizio

        Ig1.MostraSconnessi = True

        Ig1.GroupBar_GoTo_Risultati()
        Ig1.Aggiorna(False)


    End Sub

    Private Sub frmMainImpianti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        ' The flag is set on any key press, including pure shortcuts, and before the report-tab
        ' check.
        pModificato = True
        ' On the report tab no shortcut fires and keys are not forwarded to Ig1.
        If TabSelezionata Is TABRelazione Then Exit Sub
        Select Case e.KeyCode

            Case Keys.Escape

            Case Keys.F4

            ' Calculation is offered only once a project is open or created.
            Case Keys.F5
                If pNomeImpiantoCorrente <> "" Then
                    btnImpianto_Calcolo.RaiseClick(eEventSource.Code)
                End If

            ' F12 alone does nothing. Ctrl opens, Ctrl+Shift saves as, Shift saves, and any
            ' combination with Alt is ignored.
            Case Keys.F12
                If e.Control And Not (e.Shift Or e.Alt) Then

                    btnSuperTab_Apri.RaiseClick(eEventSource.Code)

                End If

                If e.Control And e.Shift And Not e.Alt Then

                    Me.btnSuperTab_SalvaConNome.RaiseClick(eEventSource.Code)

                End If

                If e.Shift And Not (e.Control Or e.Alt) Then

                    Me.btnSuperTab_Salva.RaiseClick(eEventSource.Code)

                End If
            Case Keys.L
                If e.Control Then
                    Me.btnSuperTab_Condividi.RaiseClick()
                End If
            Case Keys.N
                If e.Control Then
                    Me.btnSuperTab_Nuovo.RaiseClick()
                End If
            Case Keys.P
                If e.Control Then
                    TABStampa.RaiseClick()
                    Relazione()
                End If

            Case Keys.F
                If e.Control Then
                    IG_Foto()

                End If
            Case Keys.A
            Case Keys.Z
            Case Keys.Space
                Ig1.Impianti_ToggleComment(True, False)
                Ig1.Aggiorna(False)
            Case Else
                'comportamento standard

        End Select

        ' Every key, handled here or not, is also passed to Ig1 while it is visible.
        If Ig1.Visible Then Me.Ig1.Interfaccia_DoKeyDown(sender, e)

    End Sub


    Private Sub frmMainImpianti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next
        Me.WindowState = FormWindowState.Maximized

        ' Holding Shift at startup opens a normal 950x675 window instead of a maximised one.
        If Global.My.Computer.Keyboard.ShiftKeyDown Then
            Me.WindowState = FormWindowState.Normal
            Me.Width = 950
            Me.Height = 675
        End If
        'aggiunge i tab di stampa e risultati calcolo
        Me.initForm_CreaTabRisultati()
        Me.initForm_CreaTabStampa()
        Application.DoEvents()

    End Sub

    Private Sub frmMainImpianti_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next
        Me.ToolStripStatusLabel1.Text = Programma.VersioneStatusBar("")
        Me.BringToFront()

        'solo iniziale
        If (Global.My.Application.CommandLineArgs.Count > 0) Then
            Dim nomefile As String
            Dim Flag As String
            ' Arguments are read as 0 = project file, 1 = temp folder, 2 = flag. A single argument
            ' means a manual open with a temp folder from the program settings.
            If Global.My.Application.CommandLineArgs.Count > 2 Then
                Flag = Global.My.Application.CommandLineArgs(2)
            End If

            nomefile = Global.My.Application.CommandLineArgs(0)

            If Global.My.Application.CommandLineArgs.Count = 1 Then 'apertura manuale
                FolderTemp = Programma.GetTempFolder

                'imposta la varaibile VersioneDemo in modo che non prompti
                'nemmeno alla chiusura di Termolog.Piano
                If (Programma.IsProva And Programma.ProvaScaduta) Or Programma.ProvaEDemo Then
                    Flag = " demo"
                Else
                    Flag = " ok"
                End If

            Else
                Flag = Global.My.Application.CommandLineArgs(2)
                FolderTemp = Global.My.Application.CommandLineArgs(1)
            End If


            ' VersioneDEMO is cleared here and recomputed below only when not in trial.
            VersioneDEMO = False
            Ig1.pFolderTemp = FolderTemp

            'crea folder temp se non esisteva
            If Not System.IO.Directory.Exists(FolderTemp) Then System.IO.Directory.CreateDirectory(FolderTemp)

            'carica impianto dopo aver creato la folder temp.
            If nomefile.ToLower = "*.imy" Then
                'è un nuovo lavoro
                Impianto_Nuovo()
            Else
                'lavoro esistente

                If IO.File.Exists(nomefile) Then Impianto_Apri(nomefile)
            End If
            Application.DoEvents()
            Me.BringToFront()

        Else
            ' Started without arguments, the program shows a message and ends the whole process.
            MsgBox(My.Resources.Il_programma_non_è_stato_avvia, MsgBoxStyle.Information, My.Resources.Attenzione0)
            End
        End If

        If Not Programma.IsProva() Then Programma.VersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoImpianti(True)

        'crea elementi di help
        Interfaccia_CreaHelpSelfService()
        form_Aggiorna()
        form_AggiornaCaptionMDI()


        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.Impianti_Avvio, Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong.ToString)

        Programma.ControllaTicket()

        BackgroundWorker2.RunWorkerAsync()

        If Not Programma.IsProva Then
            'se non è la prova faccio apparire il messaggio demo se in versione DEMO Bundle/Modulo
            If Programma.VersioneDEMO Then
                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.Impianti, Me, "")
            End If
        End If

    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        'prompta se privilegia e1 uscita dicendo se salvare o meno
        'se salva il piano, sempre prima di aprire il nuovo!

        If pNomeImpiantoCorrente <> "" Then

            ' The save prompt appears only for a modified project outside demo mode. In all other
            ' cases the temp folder is emptied without asking.
            If pModificato And Not VersioneDEMO Then

                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, CType(vbYesNoCancel + vbQuestion + vbDefaultButton1, MsgBoxStyle), My.Resources.Attenzione0)
                    Case MsgBoxResult.No
                        IO_SvuotaTemp()

                    Case MsgBoxResult.Cancel
                        ' Cancelling the prompt or the save keeps the window open and skips all
                        ' cleanup below.
                        e.Cancel = True
                        Exit Sub

                    Case MsgBoxResult.Yes
                        Select Case Impianto_Salva(False)
                            Case MsgBoxResult.Cancel
                                e.Cancel = True
                                Exit Sub

                            Case MsgBoxResult.No
                                IO_SvuotaTemp()

                            Case MsgBoxResult.Yes
                                IO_SvuotaTemp()

                        End Select
                End Select


            Else
                'cancellare cmq la temp!
                IO_SvuotaTemp()


            End If

        End If

        ' A trial that is not in demo mode closes through the login form, which may request an
        ' offer.
        If (Programma.IsProva And Not Programma.VersioneDEMO) Then
            'caso di prova scaduta
            Dim F As New WebServiceRalvaLin.frmLogin
            F.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog_Impianti)
            F.Owner = Me


            F.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)

            If F.RichiestaOfferta Then
                Programma.OffertaTRIAL()
            End If

            F.Dispose()
        End If

        If FolderTemp.ToLower <> "" Then
            If System.IO.Directory.Exists(FolderTemp.ToLower) Then
                ' The temp folder is deleted only when it lies under Folder_Temp2
                ' (case-insensitive prefix), so a folder passed on the command line elsewhere is
                ' kept.
                If FolderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then
                    System.IO.Directory.Delete(FolderTemp, True)
                End If
            End If
        End If


        'prima di uscire armare( case selezione e chiedere come da selezione cosa fare
        If ctrStampe1 IsNot Nothing Then ctrStampe1.Dispose()
        If ctrRisultatiCalcolo1 IsNot Nothing Then ctrRisultatiCalcolo1.Dispose()

        Ig1.Interfaccia_ChiudiTutto()
        e.Cancel = False

    End Sub

    Private Sub frmMAIN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub

    Private Function Impianto_Nuovo() As Boolean

        'tolgo errori per essere semp enutri nella systemtray anche se crasha
        On Error Resume Next

        controllaChiaveNelProgramma()

        Dim res As Boolean
        res = False
        Dim Ris As String
        Ris = ""
        If Programma.ConnessoInternet(res, Ris) Then 'aggiorna avvii moduli parte in prova 
            WebServiceRalvaLin.clWS.AggiornaAvviiModuli_SeInProva(WebServiceRalvaLin.clWS.e_Moduli.Termolog_Scale, WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog_Impianti)
        End If


        ' If closing the current project does not succeed, nothing is replaced and False is
        ' returned.
        If Not Impianto_Chiudi(False) Then Return False

        Ig1.pImpianto = New Archivi.clImpianto2()
        Ig1.pEdificio = New Archivi.Edificio.Edificio(False)
        Ig1.IO_PulisciEFormatta()
        Ig1.Edificio_AggiornaControlli()


        ' The new project uses FolderTemp, so the temp folder must already be set.
        Ig1.progettoCorrente = New Archivi.clProgetto(FolderTemp, False)
        Ig1.Aggiorna(True)

        ClGlobal.folderTemp = FolderTemp
        ClGlobal.IO_CreaSubDirectories(ClGlobal.folderTemp)

        ' A non-empty name enables F5 calculation and the save prompt on close.
        pNomeImpiantoCorrente = "Nuovo impianto"
        pModificato = False

        form_Aggiorna()
        form_AggiornaCaptionMDI()

        ' Tag is "A" only while Checked is changed and is cleared right after.
        btnImpianto_Pannello_Esecutivo.Tag = "A"
        btnImpianto_Pannello_Esecutivo.Checked = False
        btnImpianto_Pannello_Esecutivo.Tag = ""

        IG_VisualizzaEsecutivo()

        TABCalcolo.RaiseClick(eEventSource.Code)

        'parte in calcolo
        pModificato = False

        Return True

    End Function

End Class
End Namespace
