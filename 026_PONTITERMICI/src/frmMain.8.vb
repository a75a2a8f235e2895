' Main-form logic for the thermal-bridge module: the startup licence check that picks activated or
' demo mode, launching the external archive program, geometry analysis with its error panel,
' ribbon toggles for dimension scale and calculation mode, default materials kept in a LiteDB
' file, and the help/self-service panel. Globale.ilPonte is the current bridge model shared by
' analysis, scale and navigation code. DizioPulsanti maps button names to ribbon buttons; the
' self-service builder registers the help button there, and the badge updater, background worker
' and completion handler look it up by the same key. Pending support answers are polled in a
' cycle: timer ticks are counted, the timer stops while BackgroundWorker2 queries the service, and
' the completion handler restarts it.
Imports TERMOLOG.Archivi.SistemaRiscaldamento

Imports DevComponents.DotNetBar
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities

Imports devDept.Graphics

Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm




    ''' <summary>
    ''' Chooses between activated and demo mode. Offline goes straight to demo with NGP 0. Online, a
    ''' successful login activates and reads the day count. A failed login goes to demo when the
    ''' licence is reported expired; otherwise the login dialog is shown, and OK activates while any
    ''' other result falls back to demo.
    ''' </summary>
    Private Sub Prova_AvviaModalitaProva()
        ' With Resume Next any failing step is skipped silently, so Err must be cleared right
        ' before the form is created for the Err.Number test below to reflect only that creation.
        On Error Resume Next
        Dim isProva As Boolean = False
        Dim scadenza As String = ""
        If Strumenti.Programma.ConnessoInternet(isProva, scadenza) Then
            Err.Clear()
            Dim OBJ As New WebServiceRalvaLin.frmLogin
            ' If the login form cannot be constructed the installation is treated as broken: the
            ' form closes and End terminates the process at once, so nothing after this runs.
            If Err.Number Then
                MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Close()
                Application.Exit()
                End
            End If
            OBJ.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog)
            OBJ.TopMost = True
            Dim scaduto As Boolean
            Dim NGN As Integer
            Dim DataUltimoGiornoPermesso As Integer
            ' scaduto is filled by reference and is read only when the login fails, to tell an
            ' expired licence from other failures.
            If Not OBJ.TentaLogIn(True, scaduto, False, Abilitazione.CodiceClienteStrongAncheInTrial) Then
                If scaduto Then
                    Programma.Set_ProvaScaduta(True)
                    Programma.Set_ProvaEDemo(True)
                    Programma.VersioneDEMO = True
                    Programma.NGP = 0
                Else
                    ' Only reached for non-expired failures; the interactive dialog gives the user
                    ' a chance to activate.
                    If OBJ.ShowDialog() = DialogResult.OK Then
                        'IMPOSTA PRORGAMMA COME ATTIVATO.
                        Programma.Set_ProvaScaduta(False)
                        Programma.Set_ProvaEDemo(False)
                        Programma.VersioneDEMO = False
                        OBJ.GetNumGiorni(NGN, DataUltimoGiornoPermesso)
                        Programma.NGP = NGN
                    Else
                        Programma.Set_ProvaScaduta(True)
                        Programma.Set_ProvaEDemo(True)
                        Programma.VersioneDEMO = True
                        Programma.NGP = 0
                    End If
                End If
            Else
                ' The offer request is handled only in the successful-login branch.
                If OBJ.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If
                OBJ.GetNumGiorni(NGN, DataUltimoGiornoPermesso)
                Programma.NGP = NGN
                Programma.Set_ProvaScaduta(False)
                Programma.Set_ProvaEDemo(False)
                Programma.VersioneDEMO = False
            End If
            ' The user e-mail is stored in every online branch, whatever the licence outcome.
            Programma.Set_Prova_Email(OBJ.EmailUtente)
            ' The mini-course button is revealed only when the outcome left the program in trial
            ' mode.
            If Programma.IsProva() Then
                btnHome_Videocorso.Text = My.Resources.MiniCORSO
                btnHome_Videocorso.Visible = True
            End If

            OBJ = Nothing
            Me.Refresh()
            Application.DoEvents()
        Else
            ' Offline path: the user is informed and the program continues as demo, with the same
            ' four settings as an expired licence.
            MsgBox(My.Resources.ATTENZIONE_Per_utilizzare_la_p &
                   "TERMOLOG" &
                   My.Resources._è_necessario_che_il_computer_ & vbCr &
                   My.Resources.Il_programma_verrà_ora_avviato, MsgBoxStyle.Information, "Contoso")
            Programma.Set_ProvaScaduta(True)
            Programma.Set_ProvaEDemo(True)
            Programma.VersioneDEMO = True
            Programma.NGP = 0
        End If
    End Sub
    ''' <summary>
    ''' Runs the archive executable from the application folder and blocks until it exits. Arguments
    ''' are positional and space-separated: quoted database name, quoted temp folder, CosaMostro, 1
    ''' or 0 for nuovo, then id. For example nuovo=True, id=7, CosaMostro=2 gives "db" "temp" 2 1 7.
    ''' Paths are quoted so spaces survive; numbers are not.
    ''' </summary>
    Private Sub AvviaArchivio(ByVal nuovo As Boolean, ByVal id As Integer, ByVal CosaMostro As Integer)
        On Error Resume Next
        Dim StartOptions As ProcessStartInfo = New ProcessStartInfo()

        StartOptions.FileName = IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.PontiTermiciArchivi.exe")
        StartOptions.Arguments = "" & """" & pNomeDB & """"
        StartOptions.Arguments &= " "
        StartOptions.Arguments &= """" & ClGlobal.folderTemp & """"
        StartOptions.Arguments &= " "
        StartOptions.Arguments &= CosaMostro.ToString
        StartOptions.Arguments &= " "
        StartOptions.Arguments &= IIf(nuovo, "1", "0")
        StartOptions.Arguments &= " "
        StartOptions.Arguments &= id.ToString

        Dim Start As New Process
        ' Process.Start returns its own Process object, replacing the one created on the line
        ' above.
        Start = Process.Start(StartOptions)
        ' WaitForExit holds the UI thread until the archive program closes, so the caller resumes
        ' only after the archive work is done.
        Start.WaitForExit() 'starting the process
        Start = Nothing
        StartOptions = Nothing
    End Sub

    ''' <summary>
    ''' Runs the FEM checker on the current bridge; the error list comes back by reference and is
    ''' handed to the error control. The panel is shown when the check returns False or reports any
    ''' error. The confirmation box appears only when messaggio is True and nothing was found.
    ''' New_Load refreshes the panel in both cases.
    ''' </summary>
    Private Sub Analizza(ByVal messaggio As Boolean)
        On Error Resume Next
        Dim risultato As Boolean

        Dim Errori As List(Of String) = Nothing

        ' Errori starts as Nothing and is expected to be filled by the helper.
        risultato = (TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Analizza(Globale.ilPonte, Errori))

        'mostra in messaggi
        CtrErrori1.Errori = Errori
        If Not risultato Or Errori.Count > 0 Then
            CtrErrori1.Visible = True
        Else
            If messaggio Then
                MsgBox(My.Resources.Nessun_problema_riscontrato, MsgBoxStyle.Information, My.Resources.Analizza)
            End If
        End If
        ' Lets pending paints run before the error control reloads its content.
        Application.DoEvents()
        CtrErrori1.New_Load()
    End Sub

    ''' <summary>
    ''' Syncs the three unit check marks with ScalaQuote before the menu opens: 1 checks m, 100
    ''' checks cm, 1000 checks mm. Any other value leaves all three unchecked.
    ''' </summary>
    Private Sub btnDisegno_Visualizza_PopupShowing(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza.PopupShowing
        On Error Resume Next
        Dim scala As Integer = Globale.ilPonte.ScalaQuote
        btnDisegno_Visualizza_ScalaQuote_m.Checked = (scala = 1)
        btnDisegno_Visualizza_ScalaQuote_cm.Checked = (scala = 100)
        btnDisegno_Visualizza_ScalaQuote_mm.Checked = (scala = 1000)
    End Sub

    ''' <summary>
    ''' One handler serves all three unit buttons. The button is identified by reference, the factor
    ''' is stored on the bridge, and the drawing is redrawn with the new scale.
    ''' </summary>
    Private Sub btnDisegno_Visualizza_ScalaQuote_cm_Click(sender As Object, e As EventArgs) Handles btnDisegno_Visualizza_ScalaQuote_mm.Click, btnDisegno_Visualizza_ScalaQuote_m.Click, btnDisegno_Visualizza_ScalaQuote_cm.Click
        On Error Resume Next
        Dim scala As Double
        ' Select Case True runs the first Case whose condition is True, here the one matching the
        ' clicked button.
        Select Case True
            Case sender Is btnDisegno_Visualizza_ScalaQuote_cm
                scala = 100
            Case sender Is btnDisegno_Visualizza_ScalaQuote_m
                scala = 1
            Case sender Is btnDisegno_Visualizza_ScalaQuote_mm
                scala = 1000
        End Select
        Globale.ilPonte.ScalaQuote = scala
        ctrDisegno1.Disegna(True)
    End Sub

    ''' <summary>
    ''' PSI and mould modes are mutually exclusive toggles; Aggiorna(True) selects the PSI view and
    ''' Aggiorna(False) the mould view.
    ''' </summary>
    Private Sub btnCalcolo_Calcolo_PSI_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Calcolo_PSI.Click
        On Error Resume Next
        btnCalcolo_Calcolo_PSI.Checked = True
        btnCalcolo_Calcolo_Muffa.Checked = False
        ctrCalcolo1.Aggiorna(True)
    End Sub

    Private Sub btnCalcolo_Calcolo_Muffa_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Calcolo_Muffa.Click
        On Error Resume Next
        btnCalcolo_Calcolo_PSI.Checked = False
        btnCalcolo_Calcolo_Muffa.Checked = True
        ctrCalcolo1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Analysis triggered from the drawing runs without the confirmation box. The panel is hidden
    ''' here when no errors remain, because Analizza itself only ever shows it.
    ''' </summary>
    Private Sub ctrDisegno1_Analizza(sender As Object, e As EventArgs) Handles ctrDisegno1.Analizza
        On Error Resume Next
        Analizza(False)

        If CtrErrori1.Errori.Count = 0 Then
            CtrErrori1.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Each drawing sub-command checks its parent ribbon button and switches the drawing control to
    ''' the matching editing mode.
    ''' </summary>
    Private Sub btnDisegno_Disegna_LCalcolo_Elle_Click(sender As Object, e As EventArgs) Handles btnDisegno_Disegna_LCalcolo_Elle.Click
        btnDisegno_Disegna_LCalcolo.Checked = True
        ctrDisegno1.Editing = ctrDisegno.E_EDITING.AggiungiLineaDiCalcolo
    End Sub

    Private Sub btnDisegno_Disegna_LCalcolo_U_Click(sender As Object, e As EventArgs) Handles btnDisegno_Disegna_LCalcolo_U.Click
        btnDisegno_Disegna_LCalcolo.Checked = True
        ctrDisegno1.Editing = ctrDisegno.E_EDITING.AggiungiLineaMisuraU
    End Sub

    Private Sub btnDisegno_disegna_Poligono_LineaCostruzione_Click(sender As Object, e As EventArgs) Handles btnDisegno_disegna_Poligono_LineaCostruzione.Click
        btnDisegno_disegna_Poligono.Checked = True
        ctrDisegno1.Editing = ctrDisegno.E_EDITING.LineaCostruzione
    End Sub

    ''' <summary>
    ''' Loads the record named "default" from pontifem.db in the INI folder into
    ''' Globale.iMaterialiDefault. If no record exists a new default object is created instead. A
    ''' query exception is swallowed and leaves the global unchanged. Using closes the database
    ''' afterwards.
    ''' </summary>
    Public Shared Sub CaricaDefaultMateriali()
        Dim filedb As String = IO.Path.Combine(Programma.Folder_INI(), "pontifem.db")
        Using db = New LiteDB.LiteDatabase(filedb)
            Dim mycol = db.GetCollection(Of TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali)
            mycol.EnsureIndex("Nome")
            Try
                Dim res = mycol.Query.Where(Function(x) x.Nome.Equals("default")).FirstOrDefault

                If res IsNot Nothing Then
                    Globale.iMaterialiDefault = res

                Else
                    Globale.iMaterialiDefault = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali
                End If
            Catch ex As Exception

            End Try


        End Using
    End Sub

    ''' <summary>
    ''' Saves the global default materials: the first record named "default" is deleted by its _id,
    ''' then the current object is upserted, so the stored default is replaced rather than
    ''' duplicated by name.
    ''' </summary>
    Public Shared Sub SalvaDefaultMateriali()
        Dim filedb As String = IO.Path.Combine(Programma.Folder_INI(), "pontifem.db")
        Using db = New LiteDB.LiteDatabase(filedb)
            Dim mycol = db.GetCollection(Of TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali)
            mycol.EnsureIndex("tipoPonte")
            Dim res = mycol.Query.Where(Function(x) x.Nome.Equals("default")).FirstOrDefault
            If res IsNot Nothing Then
                mycol.Delete(res._id)
            End If

            mycol.Upsert(Globale.iMaterialiDefault)
        End Using
    End Sub


    ''' <summary>
    ''' A drawing change flags the calculation control to recompute instead of reusing earlier
    ''' results.
    ''' </summary>
    Private Sub ctrDisegno1_InvalidaCalcolo(sender As Object, e As EventArgs) Handles ctrDisegno1.InvalidaCalcolo
        ctrCalcolo1.CalcolaSubito = True
    End Sub

    ''' <summary>
    ''' Switches to selection editing and sets the viewport action mode through a numeric cast of
    ''' actionType.
    ''' </summary>
    Private Sub btnDisegno_Seleziona_Rettangolo_Click(sender As Object, e As EventArgs) Handles btnDisegno_Seleziona_Rettangolo.Click
        ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona
        DirectCast(ctrDisegno1.ViewportLayout1, devDept.Eyeshot.Environment).ActionMode = CType(10, actionType)
    End Sub

    ''' <summary>
    ''' Opens the tutorial video in the default browser only when the connectivity check passes.
    ''' Offline, nothing happens and no message is shown, unlike Aiuto_FAQ.
    ''' </summary>
    Private Sub btnDisegno_Disegna_LCalcolo_VideTutorial_Click(sender As Object, e As EventArgs) Handles btnDisegno_Disegna_LCalcolo_VideTutorial.Click
        Dim online As Boolean = True
        Dim ss As String = ""

        If Strumenti.Programma.ConnessoInternet(online, ss) Then
            Dim Vel As String = "https://youtu.be/ecEa9m2MyEE"
            Process.Start(Vel)
        End If
    End Sub

    ''' <summary>
    ''' Same online-only pattern as the other tutorial buttons, for the segment-trim video.
    ''' </summary>
    Private Sub btnDisegno_Strumenti_Taglia_segmento_video_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegno_Strumenti_Taglia_segmento_video.Click
        Dim online As Boolean = True
        Dim ss As String = ""

        If Strumenti.Programma.ConnessoInternet(online, ss) Then
            Dim Vel As String = "https://youtu.be/stnH0x_gk6s"
            Process.Start(Vel)
        End If

    End Sub

    ''' <summary>
    ''' Same online-only pattern, for the extend-tool video.
    ''' </summary>
    Private Sub btnDisegno_Estendi_videoTutorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegno_Estendi_videoTutorial.Click
        Dim online As Boolean = True
        Dim ss As String = ""

        If Strumenti.Programma.ConnessoInternet(online, ss) Then
            Dim Vel As String = "https://youtu.be/FXwR9KOi6Tk"
            Process.Start(Vel)
        End If

    End Sub

    ''' <summary>
    ''' Opens the support-request form for this module. On OK with a positive request ID, if a file
    ''' was asked for, the full text is written to domanda.txt in the assistance folder, a
    ''' screenshot is taken, and an archive with the project file is built for that ID. The form is
    ''' disposed on every path.
    ''' </summary>
    Private Sub Help_TicketConFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim Ticket As New Strumenti.frmTicketNew
        Ticket.Modulo = "PONTI TERMICI FEM"
        Ticket.Note = ""
        If Ticket.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Ticket.IDTicket > 0 Then
                'carica il file della relazione
                If Ticket.FileRichiesto Then
                    Dim file As String = IO.Path.Combine(Programma.Folder_Assistenza(), "domanda.txt")
                    ' The old text file is removed first so the new request text fully replaces
                    ' it.
                    If IO.File.Exists(file) Then
                        IO.File.Delete(file)
                    End If
                    IO.File.WriteAllText(file, Ticket.TestoCompleto)
                    Strumenti.Supporto.FotografaSchermo(Me.Handle, "PONTI TERMICI FEM", True, "")
                    Dim fileZip As String = Strumenti.Supporto.CreaFileZIPPerAssistenza(Globale.nomeFilePontiTermici, True, True, Ticket.IDTicket, True, Nothing)
                End If

            End If

        End If

        Ticket.Dispose()
    End Sub

    Private Sub Help_VideoCORSO(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Strumenti.Supporto.AvviaFilmato(Strumenti.frmFilmato.E_FILMATO.VIDEOCORSO)
    End Sub

    ''' <summary>
    ''' Toggles the help panel along the right edge: 530 px wide with its left side at form width
    ''' minus 530. For example, a 1600 px form gives Left 1070. BringToFront keeps it above the
    ''' ribbon content.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)
        On Error Resume Next
        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Strumenti.Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width
        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds the self-service help once; pCreaSelfService blocks repeat calls. The four ribbon
    ''' bars are right-aligned, and the help button is created in the drawing bar and registered in
    ''' DizioPulsanti under the key the badge code looks up. The panel content is then built,
    ''' btnHelp is wired to the same toggle, and the "New" badge is applied if needed.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService()
        If pCreaSelfService Then
            Exit Sub
        End If
        pCreaSelfService = True
        RibbonBarRelazione_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarDisegna_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarCalcolo_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarStampa_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        Dim BtnAssistenza As DevComponents.DotNetBar.ButtonItem = Strumenti.clStrumenti.creaPulsante("", _
                                                                                                "btnHelp_SelfService_relazione", _
                                                                                                TERMOLOG.Archivi.My.Resources.assistenza2, _
                                                                                                False, _
                                                                                                False, _
                                                                                                String.Empty, _
                                                                                                RibbonBarDisegna_Last, _
                                                                                                Nothing, _
                                                                                                Nothing)


        BtnAssistenza.Tag = Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ

        BtnAssistenza.Cursor = Cursors.Hand


        Strumenti.Tooltip.Tooltip_CreaSuper(BtnAssistenza, "Assistenza tecnica", "Le risposte alle domande più richieste")
        AddHandler BtnAssistenza.Click, AddressOf help_MostraPannelloADestra
        ' The dictionary entry is what aggiornaSelfService, help_SpostaPulsante and the background
        ' worker use to reach this button.
        DizioPulsanti.Add("btnHelp_SelfService_relazione", BtnAssistenza)

        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", _
                                                   Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        AddHandler Me.btnHelp.Click, AddressOf help_MostraPannelloADestra

        aggiornaSelfService()
    End Sub


    ''' <summary>
    ''' Hosts a help control filling ItemPanelHelp and routes its four requests to the FAQ page, the
    ''' video course, quick requests and the full request form.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(ByVal nome As String, _
                                                           ByVal i As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        Dim CTR As New TERMOLOG.Archivi.ctrAiuto

        CTR.modulo = "PONTI TERMICI FEM"
        CTR.Dock = DockStyle.Fill
        AddHandler CTR.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler CTR.apriVideo, AddressOf Help_VideoCORSO
        AddHandler CTR.apriTicketRapido, AddressOf TicketRapido
        AddHandler CTR.apriTicket, AddressOf Help_TicketConFile
        Dim con As New ControlContainerItem
        con.Control = CTR
        Me.ItemPanelHelp.Items.Add(con)
    End Sub

    ''' <summary>
    ''' Opens the FAQ web page when online; otherwise shows a message.
    ''' </summary>
    Private Sub Aiuto_FAQ(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim Connesso As Boolean = False
        Dim DataScadenzaAbilitazione As String = ""
        If Strumenti.Programma.ConnessoInternet(Connesso, DataScadenzaAbilitazione) Then
            Process.Start("https://www.contoso.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Puts a red "New" badge on the help button. It returns early when the dictionary is missing,
    ''' the help key is absent, or the self-service content reports no update. It stops at the first
    ''' key that matches either name, compared in lowercase.
    ''' </summary>
    Private Sub aggiornaSelfService()
        On Error Resume Next
        If DizioPulsanti Is Nothing Then Exit Sub
        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Exit Sub
        End If
        If Not Strumenti.frmFAQnew.SelfServiceAggiornato() Then Exit Sub
        Dim Enumeratore = DizioPulsanti.GetEnumerator
        Do While Enumeratore.MoveNext
            If Enumeratore.Current.Key.ToLower = "btnhelp_selfservice_relazione3" Or Enumeratore.Current.Key.ToLower = "btnhelp_selfservice_relazione" Then
                Dim bottone As ButtonItem = Enumeratore.Current.Value
                bottone.NotificationMarkText = "New"
                bottone.NotificationMarkColor = Color.Red
                bottone.NotificationMarkSize = 30
                bottone.NotificationMarkPosition = CType(2, eNotificationMarkPosition)
                Exit Sub
            End If
        Loop
        Enumeratore.Dispose()


    End Sub

    Private Sub ApplicationButton1_PopupShowing(sender As Object, e As EventArgs) Handles ApplicationButton1.PopupShowing
        On Error Resume Next
        ' The panel takes half the tab panel width. Assigning the Double quotient to an Integer
        ' width rounds it: 801/2 = 400.5 becomes 400 under VB banker's rounding.
        panelEx2.Width = superTabControlPanel1.Width / 2
    End Sub

    ''' <summary>
    ''' Moves the shared help button into the given ribbon bar unless that bar already holds it, so
    ''' one button follows the active tab.
    ''' </summary>
    Private Sub help_SpostaPulsante(ByVal dove As RibbonBar,
                               ByVal tagga As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next

        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Exit Sub
        End If
        If Not dove.Items.Contains(DizioPulsanti("btnHelp_SelfService_relazione")) Then
            dove.Items.Add(DizioPulsanti("btnHelp_SelfService_relazione"))
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and only for non-trial, online installations. It loads the stored
    ''' login and proxy settings, calls the web service for the number of answers waiting, and puts
    ''' that count in the help button's Tag for the completion handler to read.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next
        Dim connesso As Boolean = False
        Dim datauscenza As String = ""
        If Strumenti.Programma.ConnessoInternet(connesso, datauscenza) AndAlso Not Strumenti.Programma.IsProva Then
            Dim logi As New TERMOLOG.Strumenti.it.logical.www4.Service1
            Dim ilproxy As String = ""
            Dim usaproxy As Boolean
            Dim portaproxy As String = ""
            Dim nomeproxy As String = ""
            Dim password As String = ""
            datauscenza = ""
            Dim NOMESQL As String = ""
            ' Fills the proxy settings by reference.
            Strumenti.Abilitazione.Cloud_CaricaInfoLogin(datauscenza, NOMESQL, usaproxy, ilproxy, portaproxy, nomeproxy, password, "")

            If usaproxy Then
                Dim Proxy As New Net.WebProxy(ilproxy)
                ' The port is overridden only when it is numeric and the proxy address parsed. For
                ' example, host:8080 with port "3128" becomes host:3128.
                If IsNumeric(portaproxy) AndAlso Proxy.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(Proxy.Address)
                    ub.Port = CInt(portaproxy)
                    Proxy.Address = ub.Uri
                End If
                ' With no proxy user name the proxy uses default Windows credentials; otherwise
                ' the stored user and password are used.
                If String.IsNullOrEmpty(nomeproxy) Then
                    Proxy.UseDefaultCredentials = True
                Else
                    Proxy.Credentials = New Net.NetworkCredential(nomeproxy, password)
                End If
                logi.Proxy = Proxy
            End If

            DizioPulsanti("btnHelp_SelfService_relazione").Tag = logi.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong(),
                                                                                                             "TERMOLOG")
        End If

    End Sub

    ''' <summary>
    ''' Back on the UI thread, the count in Tag becomes a red numeric badge when above zero;
    ''' otherwise the badge and text are cleared. A second quick-request button, if registered,
    ''' mirrors the badge at a smaller size. The timer is restarted at the end, so polling resumes.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Dim bottone As ButtonItem = DizioPulsanti("btnHelp_SelfService_relazione")
            ' Tag holds the count set in DoWork; CInt converts it from Object.
            Dim numerodomande As Integer = CInt(bottone.Tag)
            If numerodomande > 0 Then
                bottone.NotificationMarkText = String.Format("{0}", numerodomande.ToString)
                bottone.NotificationMarkColor = Color.Red
                bottone.NotificationMarkSize = 30
                bottone.NotificationMarkPosition = CType(2, eNotificationMarkPosition)
            Else
                bottone.NotificationMarkText = ""
                bottone.Text = ""
            End If

            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim bottone2 As ButtonItem = DizioPulsanti("btnHelp_SelfService_relazioneTicket")
                bottone2.NotificationMarkText = bottone.NotificationMarkText
                bottone2.NotificationMarkColor = bottone.NotificationMarkColor
                bottone2.NotificationMarkSize = 20
                bottone2.NotificationMarkPosition = CType(2, eNotificationMarkPosition)
            End If
        End If
        TimerTicketRapidi.Start()
    End Sub


    ''' <summary>
    ''' Counts ticks in pMinutiPerTicketRapidi and triggers the poll once the count reaches
    ''' cMinutiUpdateTicketRapidi. With a limit of 5, ticks 1 to 5 raise the counter from 0 to 5 and
    ''' tick 6 triggers. The timer is stopped before the worker starts, and only the completion
    ''' handler restarts it, so no new RunWorkerAsync can be issued while the worker is busy.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimerTicketRapidi.Tick
        On Error Resume Next
        If pMinutiPerTicketRapidi >= cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi = 0
            TimerTicketRapidi.Stop()
            BackgroundWorker2.RunWorkerAsync()
        Else
            pMinutiPerTicketRapidi += 1
        End If
    End Sub

    ''' <summary>
    ''' Quick support requests are refused in trial mode, offline, or when the client code reads as
    ''' 0. Otherwise the timer is paused, the quick-request window is opened, and the badge is
    ''' refreshed at once through the worker, whose completion restarts the timer.
    ''' </summary>
    Private Sub TicketRapido(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        If Strumenti.Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, Strumenti.My.Resources.Attenzione)
            Exit Sub
        End If
        Dim ab As Boolean = False
        Dim sc As String = ""
        If Not Strumenti.Programma.ConnessoInternet(ab, sc) Then
            MsgBox("Connessione ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Attenzione)
            Exit Sub
        End If
        If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, Strumenti.My.Resources.Attenzione)
            Exit Sub
        End If
        TimerTicketRapidi.Stop()
        Strumenti.Supporto.TicketRapidi()
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Reports unsaved changes when the drawing has any undo or redo step; otherwise it compares
    ''' the newest file time in the temp folder with pLastModifica.
    ''' </summary>
    Private Function haModificato() As Boolean
        On Error Resume Next

        If ctrDisegno1.Undo_CanRedo Or ctrDisegno1.Undo_CanUndo Then
            Return True
        End If


        Return getLastWriteTime() > pLastModifica

    End Function

    ''' <summary>
    ''' Scans the temp folder and all its subfolders and returns the latest last-write time as an
    ''' OLE Automation date, so it can be compared with a Double. With no files it returns 0.
    ''' </summary>
    Private Function getLastWriteTime() As Double
        On Error Resume Next
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(FolderTemp, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
        Dim ultimo As Double = 0
        For Each s As String In files
            Dim dt As Double = IO.File.GetLastWriteTime(s).ToOADate
            If dt > ultimo Then
                ultimo = dt
            End If
        Next
        Return ultimo
    End Function

    ''' <summary>
    ''' Toggles the navigation panel with a 100 px margin on each side. A 1400x900 form gives a
    ''' 1200x700 panel at (100,100). Check marks are refreshed first, and when the panel opens the
    ''' current entry is scrolled into view. Focusing ItemPanel1 lets its LostFocus handler hide the
    ''' panel when the user clicks elsewhere.
    ''' </summary>
    Private Sub btnQuick_Elenco_Click(sender As Object, e As EventArgs) Handles btnQuick_Elenco.Click
        NavigazioneCheckPulsante()
        PanelNavMain.Location = New System.Drawing.Point(100, 100)
        PanelNavMain.Width = Me.Width - 200
        PanelNavMain.Height = Me.Height - 200
        PanelNavMain.BringToFront()
        Dim vis As Boolean = PanelNavMain.Visible
        vis = Not vis
        PanelNavMain.Visible = vis
        If vis Then
            NavigazionePulsanteSiaVisibile()
        End If
        ItemPanel1.Focus()
    End Sub

    ''' <summary>
    ''' Any focus loss closes the navigation panel.
    ''' </summary>
    Private Sub ItemPanel1_LostFocus(sender As Object, e As EventArgs) Handles ItemPanel1.LostFocus
        PanelNavMain.Visible = False
    End Sub

    ''' <summary>
    ''' Walks each group of the navigation panel and checks every button whose Name starts with the
    ''' current bridge GUID, forcing those buttons visible. All other buttons are unchecked but keep
    ''' their visibility.
    ''' </summary>
    Private Sub NavigazioneCheckPulsante()
        On Error Resume Next
        For i = 0 To ItemPanel1.Items.Count - 1
            Dim male As DevComponents.DotNetBar.ItemContainer = ItemPanel1.Items(i)
            For j = 0 To male.SubItems.Count - 1
                Dim pulsante As ButtonItem = male.SubItems(j)
                pulsante.Checked = pulsante.Name.StartsWith(Globale.ilPonte.GUID)
                If pulsante.Checked Then
                    pulsante.Visible = True
                End If
            Next
        Next
    End Sub

End Class
