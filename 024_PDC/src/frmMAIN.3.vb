' Runs the main window of the building-project module. It sets the step header for the active
' input panel, builds the window caption from licence state, and handles toolbar and keyboard
' commands. It also starts up from command-line arguments and moves the panel wizard forward. Each
' panel's Avanti event creates the next panel on first use, advances pLastPannello, and ends in
' Pannello_Cambia, which refreshes the stepper and navigation buttons. Before a calculation,
' PreparaVariabiliGlobali copies project data into the shared ClGlobal.prog. Startup fixes
' ClGlobal.folderTemp, and closing deletes that folder when it lies under the program's own temp
' area.
Imports System.IO
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.SendFileTo
Imports TERMOLOG.Archivi.Elementi

Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports System.Data.SqlServerCe
Imports System.Collections.ObjectModel
Partial Public Class frmMAIN
    Inherits RensaTra.LogicalForm

#Region "Adatta interfaccia a dimensione schermo"

    ''' <summary>
    ''' Maps pLastPannello to the stepper title, the subtitle and the tab button remembered in
    ''' pLastPulsante. A value with no matching case leaves all three unchanged, while the scroll,
    ''' button and step updates below still run.
    ''' </summary>
    Private Sub Pannello_Cambia()
        Select Case pLastPannello
            Case EN_PANNELLI.daticomuni
                CtrStepper1.Titolo = "Dati generali"
                CtrStepper1.SottoTitolo = "Descrizione dell'edificio"
                pLastPulsante = btnTabDati
            Case EN_PANNELLI.pareti
                CtrStepper1.Titolo = "Strutture"
                CtrStepper1.SottoTitolo = "Le strutture che compongono il tuo edificio"
                pLastPulsante = btnTabStrutture
            Case EN_PANNELLI.dispersioni
                CtrStepper1.Titolo = "Dispersioni"
                CtrStepper1.SottoTitolo = "Le dispersioni termiche"
                pLastPulsante = btnTabInvolucro
            Case EN_PANNELLI.Impianti
                CtrStepper1.Titolo = "Pompe di calore"
                CtrStepper1.SottoTitolo = "PDC e macchine frigorifere"
                pLastPulsante = btnTabPDC
            Case EN_PANNELLI.Profili
                CtrStepper1.Titolo = "Locali"
                CtrStepper1.SottoTitolo = "I locali del tuo edificio"
                pLastPulsante = btnTabProfili
            Case EN_PANNELLI.Terminali
                CtrStepper1.Titolo = "Terminali"
                CtrStepper1.SottoTitolo = "I terminali del tuo edificio"
                pLastPulsante = btnTabTerminali
            Case EN_PANNELLI.Calcolo
                CtrStepper1.Titolo = "Risultati del calcolo"
                CtrStepper1.SottoTitolo = "Il progetto e i risultati del calcolo"
                pLastPulsante = btnTabCalcolo
        End Select
        ' Scrolls the input panel back to the top so each newly shown panel does not inherit the
        ' previous panel's scroll offset.
        PanelInput.AutoScrollPosition = New Point(0, 0)

        ' Back is hidden on the panel whose enum value is 0 or lower, so the first step offers no
        ' way backward.
        btnIndietro.Visible = (pLastPannello > 0)
        btnIndietro.BringToFront()

        btnAvanti.BringToFront()
        ' The stepper is one-based while the panel enum is compared against 0, so a panel valued 0
        ' shows as step 1 and one valued 3 as step 4.
        CtrStepper1.nStep = pLastPannello + 1
        If CtrStepper1.nStep = 2 Then
            Dim k As Int16 = 1
        End If
    End Sub

#End Region

#Region "Modo e caption "

    ''' <summary>
    ''' Returns True when calculation must be blocked: either the program runs as demo or the module
    ''' licence check fails. The Avanti handler uses it to choose between running the calculation
    ''' and showing the demo message.
    ''' </summary>
    Private Function Abilitazione_Test() As Boolean
        Return Programma.VersioneDEMO OrElse (Cache.AbilitatoPDCSmart(True) = False)
    End Function

    ''' <summary>
    ''' Does nothing in demo. In trial mode it starts the trial handling, and if that turns the
    ''' program into demo it sets pSaltaDomanda so the closing handler skips the save question, then
    ''' ends the process. Any error is ignored.
    ''' </summary>
    Private Sub Generale_controllaChiaveNelProgramma()
        On Error Resume Next
        If Programma.VersioneDEMO Then Exit Sub

        If Programma.IsProva Then
            Programma.AvviaModalitaProva()
            If Programma.VersioneDEMO Then
                pSaltaDomanda = True
                Application.Exit()
                End
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caption joins the program name, the module label and a demo suffix shown when the
    ''' licence check fails. When a project file is open, its bare name is appended, so a path
    ''' ending in casa.PdcX adds " - casa.PdcX".
    ''' </summary>
    Private Sub Modo_AggiornaCaption()
        On Error Resume Next
        Me.Text = Programma.NomeProgrammaLite("") & " - Modulo PDC SMART" + IIf(Cache.AbilitatoPDCSmart(True), "", " (VERSIONE DIMOSTRATIVA)")
        If nomeFilePDCSmart <> "" Then
            Me.Text &= " - " & IO.Path.GetFileName(nomeFilePDCSmart)
        End If
        ' Refresh repaints at once, so the new caption appears even while the caller is still
        ' busy.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Commits the edits of the active panel through its Registra method, then rebuilds the shared
    ''' project data. The calculation panel has no case here, so nothing is registered for it. The
    ''' function gives False on every path shown.
    ''' </summary>
    Private Function ModificaPendente() As Boolean
        On Error Resume Next
        Select Case pLastPannello
            Case EN_PANNELLI.daticomuni
                ctrInputDatiPrincipali.Registra()
            Case EN_PANNELLI.pareti
                ctrInputDatiStrutture1.Registra()
            Case EN_PANNELLI.dispersioni
                ctrInputDatiDispersioni1.Registra()
            Case EN_PANNELLI.Impianti
                ctrInputGeneratori.Registra()
            Case EN_PANNELLI.Profili
                ctrInputLocali.Registra()
            Case EN_PANNELLI.Terminali
                ctrInputTerminali.Registra()
        End Select

        PreparaVariabiliGlobali()
        Return False
    End Function

    ''' <summary>
    ''' Shared, so it can be called without a form instance. It exits silently when ClGlobal.prog is
    ''' Nothing, and because of On Error Resume Next a failing step falls through to the next one.
    ''' </summary>
    Public Shared Sub PreparaVariabiliGlobali()
        On Error Resume Next
        If ClGlobal.prog Is Nothing Then Exit Sub

        ' A fixed date and the project's construction year are written again on every call,
        ' overwriting whatever ClGlobal.prog held.
        ClGlobal.prog.DataDIA = New Date(2021, 1, 1)
        ClGlobal.prog.AnnoCostruzione = ilProgetto.annoCostruzione
        ' The Then branch is empty on purpose: the cached municipality is kept only when it
        ' exists, has a nonzero ID and carries the same name as ilProgetto.Comune. Any other case
        ' reloads it from the archive.
        If Not ClGlobal.prog.istanzaComune Is Nothing AndAlso ClGlobal.prog.istanzaComune.ID <> 0 AndAlso ClGlobal.prog.istanzaComune.Nome = ilProgetto.Comune Then
        Else
            Dim nuovocomune As New Elementi.Comune
            nuovocomune.RetrieveFromDb(ilProgetto.Comune, Programma.Nome_db(), Nothing)
            Dim aggiornamentoComune As Boolean = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ilProgetto.Comune, Programma.Nome_db())
            ' When the archive lacks the climate data tested here, a silent recalculation is
            ' forced and the record is read again, so the stored instance carries the updated
            ' values.
            If Not aggiornamentoComune Then
                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ilProgetto.Comune, True)
                nuovocomune.RetrieveFromDb(ilProgetto.Comune, Programma.Nome_db(), Nothing)
            End If
            ClGlobal.prog.istanzaComune = nuovocomune
            ClGlobal.prog.Comune = ilProgetto.Comune
            ' Copies the municipality record from the archive into the report data in the temp
            ' folder, passing the name through controlloStringaDaRegistrare before use.
            Elementi.Comune.CopiaComune_DaArchivioaRelazione(clGlobal.folderTemp, controlloStringaDaRegistrare(clGlobal.prog.Comune, False))
        End If


        ' The limits text and intervention type are set unconditionally, whatever the project
        ' contains.
        clGlobal.prog.Limiti = "Normativa naevlarix Legge 90"
        clGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
    End Sub
#End Region


#Region "Toolbar"
    ''' <summary>
    ''' One handler serves several toolbar buttons. Select Case True runs the first case whose
    ''' sender matches by identity, and buttons with no matching case fall through without action.
    ''' </summary>
    Private Sub btnToolbarSave_Nuovo_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_Licenza.Click, btnToolbarSave_Note.Click, btnToolbarSave_VideoCORSO.Click, _
         btnToolbarSave_Condividi.Click, btnToolbarSave_ImportaIFC.Click, btnToolbarSave_Importagbxml.Click, btnToolbarSave_ImportaDXF.Click, _
         btnToolbarSave_ApriRecenti.Click, btnToolbarSave_Apri.Click, btnToolbarSave_Nuovo.Click
        Select Case True
            Case sender Is btnToolbarSave_Nuovo
                IO_Nuovo(False)
            Case sender Is btnToolbarSave_Apri
                IO_Apri("", False, False)
            Case sender Is btnToolbarSave_ApriRecenti
                ' Once this branch runs, On Error Resume Next stays in force for the rest of the
                ' procedure.
                On Error Resume Next
                Dim frm As New frmApriFile
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    IO_Apri(frm.nomeFile, False, False)
                End If
            Case sender Is btnToolbarSave_Condividi
                ' Sharing saves first. If the save returns False nothing is mailed; otherwise the
                ' saved file is attached and a mail window opens with the file name in the
                ' subject.
                If IO_Salva(False, False) = False Then Exit Sub
                Me.Cursor = Cursors.WaitCursor
                Dim mail As New MAPI
                mail.AddAttachment(nomeFilePDCSmart)
                mail.SendMailPopup("Condivisione di " & IO.Path.GetFileName(nomeFilePDCSmart), "")
                Me.Cursor = Cursors.Default
            Case sender Is btnToolbarSave_Note
                ' The notes dialog needs a project object, so one is created on the temp folder if
                ' missing. Saving after the dialog keeps the revisions it edited.
                If clGlobal.prog Is Nothing Then
                    clGlobal.prog = New clProgetto(ClGlobal.folderTemp, False)
                End If
                Dim f As New frmNote(clGlobal.folderTemp)
                f.LeRevisioni = clGlobal.prog.Revisioni
                f.ShowDialog()
                clGlobal.prog.Salva(False)
            Case sender Is btnToolbarSave_Licenza
                Me.Cursor = Cursors.WaitCursor
                Abilitazione.Licenza()
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Both buttons share IO_Salva and differ only in the first argument, which is True for the
    ''' "save with name" button.
    ''' </summary>
    Private Sub btnToolbarSave_Salva_Click(sender As Object, e As EventArgs) Handles btnToolbarSave_SalvaConNome.Click, btnToolbarSave_Salva.Click
        Select Case True
            Case sender Is btnToolbarSave_Salva
                IO_Salva(False, False)
            Case sender Is btnToolbarSave_SalvaConNome
                IO_Salva(True, False)
        End Select
    End Sub

    Private Sub btnToolbarSave_Click(sender As Object, e As EventArgs) Handles btnToolbarSave.Click
        IO_Salva(False, False)
    End Sub

    Private Sub btnToolbarNuovo_Click(sender As Object, e As EventArgs) Handles btnToolbarNuovo.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnToolbarApri_Click(sender As Object, e As EventArgs) Handles btnToolbarApri.Click
        On Error Resume Next
        Dim frm As New frmApriFile
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            IO_Apri(frm.nomeFile, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Stops when the module check returns False. Otherwise it opens the report template through
    ''' the shell's file association, and only when the file exists; any exception from the launch
    ''' is swallowed.
    ''' </summary>
    Private Sub btnToolbarStampa_Click(sender As Object, e As EventArgs) Handles btnToolbarStampa.Click
        If Not Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.PDCSmart, False) Then Exit Sub
        Dim pathTemplate As String = IO.Path.Combine(Programma.Folder_Templates, "Relazione_PDC.docx")
        Try
            If IO.File.Exists(pathTemplate) Then
                Process.Start(pathTemplate)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnToolbarDocFoto_Click(sender As Object, e As EventArgs) Handles btnToolbarDocFoto.Click
        ' The test is exact equality, so only Control held alone opens the summary. Control with
        ' Shift, or no modifier, opens the photo form.
        If ModifierKeys = Keys.Control Then
            Dim frm As New frmRiepilogo
            frm.ShowDialog()
        Else
            Dim frm As New frmFoto
            ' The photo form's Stampa event is routed to the print handler only while the dialog
            ' is open, and detached after it closes.
            AddHandler frm.Stampa, AddressOf btnToolbarStampa_Click
            frm.ShowDialog()
            RemoveHandler frm.Stampa, AddressOf btnToolbarStampa_Click
        End If
    End Sub

#End Region


#Region "Load"

    ''' <summary>
    ''' After the window is visible, it first syncs materials into the empty-report database when
    ''' needed, with a status form. It then reads the command line to choose the temp folder and the
    ''' file to open, sets the demo state, and finally updates the caption and licence checks.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Application.DoEvents()
        On Error Resume Next
        Me.BringToFront()
        If clCollezioneMateriali.SyncMaterialiDaFare(Programma.Nome_dbRelazioneVuota) = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim f As New frmStatus
            f.Value = 0
            f.Text = "Aggiornamento materiali... attendere"
            f.Show()
            Application.DoEvents()
            clCollezioneMateriali.SyncMateriali(Programma.Nome_dbRelazioneVuota, f)
            f.Dispose()
            Application.DoEvents()
            Me.Cursor = Cursors.Arrow
        End If

        ' VB sizes arrays by upper bound, so the array is one longer than the argument count. With
        ' one argument the length is 2 and args(1) stays Nothing, which the IsNullOrEmpty test
        ' below catches; length 1 occurs only with no arguments.
        Dim args(My.Application.CommandLineArgs.Count) As String
        For i As Integer = 0 To My.Application.CommandLineArgs.Count - 1
            args(i) = My.Application.CommandLineArgs(i)
        Next

        If My.Application.CommandLineArgs.Count = 0 Then
            ' With no arguments the placeholder pattern stands for "no file", so a new project is
            ' created and nothing is opened.
            args(0) = "*.PdcX"
        End If

        ' args(0) is empty only when the first argument given is an empty string; that path shows
        ' an error and ends the program.
        If args(0) <> "" Then
            Dim app As String
            If My.Application.CommandLineArgs.Count > 2 Then
                app = My.Application.CommandLineArgs(2)
            End If
            Dim nomeFile As String = args(0)
            ' Without a second argument a new temp folder is used. Otherwise the second argument
            ' is the temp folder, which is then created if missing.
            If args.Length = 1 OrElse String.IsNullOrEmpty(args(1)) Then
                ClGlobal.folderTemp = Programma.GetTempFolder
                If Programma.IsProva AndAlso (Programma.ProvaScaduta Or Programma.ProvaEDemo) Then
                    app = " demo"
                Else
                    app = " ok"
                End If
            Else
                ClGlobal.folderTemp = args(1)
            End If

            ' The temp folder must exist before IO_Nuovo(True) builds the new project in it. A
            ' named file is then opened only if it exists; a missing file silently leaves the new
            ' project.
            pVersioneDEMO = False
            If Not Directory.Exists(ClGlobal.folderTemp) Then
                Directory.CreateDirectory(ClGlobal.folderTemp)
            End If
            IO_Nuovo(True)

            ' The placeholder check lowercases the name, so any casing of the pattern counts as
            ' "no file".
            If nomeFile.ToLower <> "*.pdcx" Then
                If System.IO.File.Exists(nomeFile) Then
                    IO_Apri(nomeFile, True, True)
                End If
            Else
                For i As Integer = 0 To args.Count - 1
                    If args(i) <> "" Then
                        If args(i).ToLower.Trim = "wizard" Then
                        End If
                    End If
                Next
            End If
            System.Windows.Forms.Application.DoEvents()
        Else
            MsgBox("Il programma non è stato avviato correttamente", MsgBoxStyle.Information, cTxtAttenzione)
            End
        End If

        ' In trial mode the demo flag is left to the trial logic; otherwise the module licence
        ' check alone decides it.
        If Not Programma.IsProva Then
            pVersioneDEMO = (Cache.AbilitatoPDCSmart(True) = False)
            Programma.VersioneDEMO = pVersioneDEMO
        End If

        ' The caption is built only after the demo flag is settled, so the suffix matches. The key
        ' check that follows may still end the program if the trial has become a demo.
        Modo_AggiornaCaption()
        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_PROGETTOPDC, EmailCliente, CodiceClienteStrong.ToString)
        Programma.ControllaTicket()
        Generale_controllaChiaveNelProgramma()
        If Programma.IsProva = False AndAlso Programma.VersioneDEMO Then
            Programma.MessaggioModuloDEMO(E_BUNDLE.PDC_SMART, Me, "")
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        AIUTO_CreaControllo()
    End Sub


    ''' <summary>
    ''' IO_Chiudi decides whether closing goes ahead and may ask about saving unless pSaltaDomanda
    ''' is set; False cancels the close. On success the temp folder is deleted only when its path,
    ''' compared in lower case, starts with Folder_Temp2 followed by "temp_". A folder passed on the
    ''' command line elsewhere is therefore kept.
    ''' </summary>
    Private Sub frmMAIN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        Dim SalvaDati As Boolean = False
        If Not IO_Chiudi(SalvaDati, pSaltaDomanda) Then
            e.Cancel = True
        Else
            If ClGlobal.folderTemp.ToLower <> "" Then
                If ClGlobal.folderTemp.ToLower.StartsWith(IO.Path.Combine(Programma.Folder_Temp2.ToLower, "temp_")) Then
                    If Directory.Exists(ClGlobal.folderTemp.ToLower) Then
                        If ClGlobal.folderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then
                            Directory.Delete(ClGlobal.folderTemp, True)
                        End If
                    End If
                End If
            End If
            e.Cancel = False
        End If
    End Sub

    Private Sub frmMAIN_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Keys are left to the current panel when it is internal and has focus. Otherwise many
        ' keys simply exit, Ctrl+N starts a new project, and F12 with Control opens while F12 with
        ' Shift, or with Control and Shift, saves.
        If ctrOggetto IsNot Nothing AndAlso pPannelloCorrenteEsterno = False AndAlso ctrOggetto.hafocus Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Escape : Exit Sub
            Case Keys.L : Exit Sub
            Case Keys.F : If e.Control Then Exit Sub
            Case Keys.E : Exit Sub
            Case Keys.N
                If e.Control Then
                    IO_Nuovo(False)
                End If
            Case Keys.F5
            Case Keys.F12
                ' And and Or here are the non-short-circuit Boolean operators, and each modifier
                ' combination matches at most one of these three lines.
                If e.Control And Not (e.Shift Or e.Alt) Then btnToolbarApri.PerformClick()
                If e.Shift And Not (e.Control Or e.Alt) Then btnToolbarSave.PerformClick()
                If e.Control And e.Shift And Not e.Alt Then btnToolbarSave.PerformClick()
            Case Keys.Delete : Exit Sub
            Case Keys.C : Exit Sub
            Case Keys.V : Exit Sub
            Case Keys.X : Exit Sub
            Case Keys.Enter : Exit Sub
            Case Keys.Insert : Exit Sub


        End Select
    End Sub
    ''' <summary>
    ''' Character codes 46 and 44 are the period and the comma, and either one is replaced by the
    ''' program's decimal separator. If the separator is a comma, pressing the period key types a
    ''' comma.
    ''' </summary>
    Private Sub frmMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        On Error Resume Next
        If ctrOggetto IsNot Nothing AndAlso pPannelloCorrenteEsterno = False AndAlso ctrOggetto.hafocus Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Creates the help control only once, docks it in PanelAiuto and wires its four events.
    ''' New_Load runs on every call, so calling again reloads the content without adding handlers
    ''' twice.
    ''' </summary>
    Private Sub AIUTO_CreaControllo()
        On Error Resume Next
        If ctrAiuto1 Is Nothing Then
            ctrAiuto1 = New ctrAiuto
            ctrAiuto1.CreateControl()
            ctrAiuto1.Width = 480

            ctrAiuto1.Dock = DockStyle.Fill
            PanelAiuto.Controls.Add(ctrAiuto1)
            ctrAiuto1.BringToFront()
            AddHandler ctrAiuto1.apriFAQ, AddressOf Aiuto_FAQ
            AddHandler ctrAiuto1.apriVideo, AddressOf AvviaVideoCORSO
            AddHandler ctrAiuto1.apriTicketRapido, AddressOf btnTicketRapido_Click
            AddHandler ctrAiuto1.apriTicket, AddressOf btnHelp_UpLoad_Click
        End If
        ctrAiuto1.New_Load()
    End Sub

#Region "AIUTO"
    ''' <summary>
    ''' The browser is opened only when ConnessoInternet reports a connection; otherwise a message
    ''' is shown.
    ''' </summary>
    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim statusrete As Boolean = False
        Dim indirizzo As String = ""
        If Programma.ConnessoInternet(statusrete, indirizzo) = True Then
            Process.Start("https://www.assistenza-tecnica.example/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

    Private Sub AvviaVideoCORSO(sender As Object, e As EventArgs)
        Supporto.AvviaVideoCorso()
    End Sub

    ''' <summary>
    ''' After the studio data is edited, AggiornaDatiStudio reloads it only if the studio ID is
    ''' still 0.
    ''' </summary>
    Private Sub DatiStudio()
        AnagraficaStudio.ModificaDati()
        AggiornaDatiStudio()
    End Sub
    ''' <summary>
    ''' A quick ticket is refused in trial mode, when offline, or when the client code reads as 0;
    ''' each case shows its own message and exits.
    ''' </summary>
    Private Sub btnTicketRapido_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        If Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        Dim statusrete As Boolean = False
        Dim indirizzo As String = ""
        If Programma.ConnessoInternet(statusrete, indirizzo) = False Then
            MsgBox("Connessione ad internet mancante", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        If Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi BRALEREX e riavvialo", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        Supporto.TicketRapidi()
    End Sub

    Private Sub btnHelp_UpLoad_Click(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim frm As New frmTicketNew
        frm.Modulo = "PDC SMART"
        ' The ticket notes join the municipality, province and decree text with semicolons.
        frm.Note = ilProgetto.Comune & ";" & clGlobal.prog.istanzaComune.Provincia & ";" & clDati.DECRETO_Da_Enum_a_String(clGlobal.prog.Decreto, True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Runs only when a ticket ID was issued and a file was requested. It replaces
            ' domanda.txt with the full ticket text, captures the screen and saves the project. It
            ' then zips the current file together with every screenshot_*.jpg found anywhere under
            ' the temp folder.
            If frm.IDTicket > 0 AndAlso frm.FileRichiesto Then
                Dim percorsodomanda As String = IO.Path.Combine(Programma.Folder_Assistenza, "domanda.txt")
                If IO.File.Exists(percorsodomanda) Then
                    IO.File.Delete(percorsodomanda)
                End If
                IO.File.WriteAllText(percorsodomanda, frm.TestoCompleto)
                Supporto.FotografaSchermo(Me.Handle, "PDCSMART", True, "")
                IO_Salva(False, False)
                ' If no project file exists after the save, nothing is zipped and the user is told
                ' that saving is required.
                If IO.File.Exists(Programma.PathRelXCorrente) Then
                    Dim schermate As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "screenshot_*.jpg")
                    Dim percorsoZIP As String = Supporto.CreaFileZIPPerAssistenza(Programma.PathRelXCorrente, True, True, frm.IDTicket, frm.Archivi, schermate)
                Else
                    MsgBox("Il salvataggio del file è necessario", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                End If


            End If
        End If

        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Loads the studio data only when its ID is 0, which marks it as not loaded yet.
    ''' </summary>
    Private Sub AggiornaDatiStudio()
        On Error Resume Next
        If AnagraficaStudio.Studio.ID = 0 Then
            AnagraficaStudio.CaricaDati()
        End If
    End Sub

#End Region

#End Region

#Region "Avanti"
    ''' <summary>
    ''' Advances the wizard: main data, structures, dispersions, generators, rooms, terminals, then
    ''' calculation. Each step creates the next panel on first use through CreaControllo, brings it
    ''' forward, loads it, records it in ctrOggetto and pLastPannello, and highlights its tab.
    ''' ctrOutputCalcolo has no case, so its Avanti only re-shows the current panel.
    ''' </summary>
    Private Sub ctrDatiPrincipali1_Avanti(sender As Object, e As EventArgs) Handles ctrInputDatiPrincipali.Avanti, ctrInputDatiStrutture1.Avanti, _
        ctrInputDatiDispersioni1.Avanti, ctrInputLocali.Avanti, ctrInputGeneratori.Avanti, ctrInputTerminali.Avanti, ctrOutputCalcolo.Avanti
        ' SpegniTutto runs before the switch so the panel being left does not stay active next to
        ' the new one.
        SpegniTutto()

        Select Case True
            Case sender Is ctrInputDatiPrincipali
                CreaControllo(Of ctrStruttureNew)(ctrInputDatiStrutture1)
                ctrInputDatiStrutture1.BringToFront()
                ctrOggetto = ctrInputDatiStrutture1
                pLastPannello = EN_PANNELLI.pareti
                btnTabDati_Click(btnTabStrutture, System.EventArgs.Empty)
            Case sender Is ctrInputDatiStrutture1
                CreaControllo(Of ctrDispersioniGriglia)(ctrInputDatiDispersioni1)
                ' The dispersion grid reloads the structure list and clears itself, and its
                ' structure selector is reset and reloaded, so structures added in the step before
                ' are offered.
                ctrInputDatiDispersioni1.AggiornaStrutture()
                ctrInputDatiDispersioni1.Pulisci()
                ctrInputDatiDispersioni1.BringToFront()
                ctrInputDatiDispersioni1.CtrSelettoreStrutture1.Reset()
                ctrInputDatiDispersioni1.CtrSelettoreStrutture1.New_Load()
                ctrOggetto = ctrInputDatiDispersioni1
                pLastPannello = EN_PANNELLI.dispersioni
                btnTabDati_Click(btnTabInvolucro, System.EventArgs.Empty)

            Case sender Is ctrInputDatiDispersioni1
                CreaControllo(Of ctrWizardImpianti_Centrale)(ctrInputGeneratori)
                ctrInputGeneratori.BringToFront()
                ctrInputGeneratori.New_Load()
                ctrOggetto = ctrInputGeneratori
                pLastPannello = EN_PANNELLI.Impianti
                btnTabDati_Click(btnTabPDC, System.EventArgs.Empty)

            Case sender Is ctrInputGeneratori
                CreaControllo(Of ctrLocali)(ctrInputLocali)
                ctrInputLocali.New_Load()
                ctrInputLocali.BringToFront()
                ctrOggetto = ctrInputLocali
                pLastPannello = EN_PANNELLI.Profili
                btnTabDati_Click(btnTabProfili, System.EventArgs.Empty)

            Case sender Is ctrInputLocali
                CreaControllo(Of ctrWizardImpianti_Terminali)(ctrInputTerminali)
                ctrInputTerminali.BringToFront()
                ctrInputTerminali.New_load()
                ctrOggetto = ctrInputTerminali
                pLastPannello = EN_PANNELLI.Terminali
                btnTabDati_Click(btnTabTerminali, System.EventArgs.Empty)

            Case sender Is ctrInputTerminali
                CreaControllo(Of ctrCalcolo)(ctrOutputCalcolo)
                ctrOutputCalcolo.BringToFront()
                ' The shared project is filled before the calculation, so ClGlobal.prog holds the
                ' current municipality and project values when Calcolo runs.
                PreparaVariabiliGlobali()
                ' When not blocked, the calculation runs with pMaiCalcolato. Otherwise the cursor
                ' is reset and the demo message shown, but the result panel is still displayed.
                If Abilitazione_Test() = False Then
                    ctrOutputCalcolo.Calcolo(pMaiCalcolato)
                Else

                    Me.Cursor = Cursors.Arrow
                    Programma.MessaggioDEMO("")

                End If

                ctrOggetto = ctrOutputCalcolo
                pLastPannello = EN_PANNELLI.Calcolo
                ' pnocalcolo is True only during this tab click and cleared right after, so the
                ' flag covers that single call.
                pnocalcolo = True
                btnTabDati_Click(btnTabCalcolo, System.EventArgs.Empty)
                pnocalcolo = False
        End Select


        ' The new panel is made visible and pending messages are processed so its layout is in
        ' place before sistema runs. The stepper is refreshed last, from the updated
        ' pLastPannello.
        ctrOggetto.visible = True
        System.Windows.Forms.Application.DoEvents()
        ctrOggetto.sistema()
        Pannello_Cambia()
    End Sub
#End Region

End Class
