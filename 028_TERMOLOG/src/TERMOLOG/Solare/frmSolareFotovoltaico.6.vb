' Keeps the gross floor area in step between the general-data tab and the panel tab, and builds
' the help side panel with its FAQ, video, quick-ticket and ticket-with-file actions.
' Interfaccia_CreaHelpSelfService creates the help button once and registers it in DizioPulsanti
' under "btnHelp_SelfService_relazione"; the badge, move and polling methods all find the button
' through that key. BackgroundWorker2 asks the web service for the count of waiting ticket answers
' and stores it in the button's Tag, and its completion handler turns that count into a red badge
' and restarts TimerTicketRapidi. The timer counts ticks in pMinutiPerTicketRapidi and starts the
' worker again once it reaches cMinutiUpdateTicketRapidi.
Imports DevComponents.Editors

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Half of this panel's width sets panelEx2's width when the application menu opens.
    ''' </summary>
    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    ''' <summary>
    ''' Its sub-items are cleared and its Click toggles the help side panel, set up by
    ''' Interfaccia_CreaHelpSelfService.
    ''' </summary>
    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem

#Region "Enumerativi"
    ''' <summary>
    ''' Interno to EsternoDiagnosi take 0 to 3 implicitly, so the explicit 4 to 7 continue without a
    ''' gap; a member inserted before EsternoSlry would share the value 4.
    ''' </summary>
    Public Enum eAvvio
        Interno
        EsternoCerx
        EsternoRelx
        EsternoDiagnosi
        ' named by the form's other pieces
        EsternoSlry = 4
        EsternoAPP = 5
        DaConcorso_Fotovoltaici_ = 6
        DaConcorso_FotovoltaiciENergiaPulita_ = 7
    End Enum
#End Region

#Region "Variabili"
#End Region

#Region "Gestione intestazione tabella"
    ''' <summary>
    ''' Values run from 1, not 0: area 1, caricospecifico 2, carico 3, copertura 4.
    ''' </summary>
    Private Enum eColCarico
        area = 1
        caricospecifico
        carico
        copertura
    End Enum
#End Region

#Region "Gestione scelta tab"
    ''' <summary>
    ''' Select Case True runs only the first case that holds: any tab other than Dati Generali
    ''' pushes the general-data area into the panel field, and clicking Dati Generali pulls it back.
    ''' </summary>
    Private Sub TAB_Click(sender As Object, e As EventArgs) Handles TABDatiGenerali.Click, TabCalcolo.Click, TabPannello.Click, TabCartaSolare.Click, TabCarico.Click, TabBonus.Click

        'Carico il valore della superficie dal tab Dati Generali
        Select Case True
            Case sender IsNot TABDatiGenerali
                ' Non-numeric or empty text sets Slorda to 0 instead of raising; 1234.56 is shown
                ' as "1,234.6" with the current culture's separators.
                If IsNumeric(CtrDatiProgetto1.txtSuperficie.Text) Then istanzaPhv.Slorda = CDbl(CtrDatiProgetto1.txtSuperficie.Text) Else istanzaPhv.Slorda = 0
                txtSlordaPiantaTerreno.Value = Format(istanzaPhv.Slorda, "#,##0.0")
            ' Reached only when the sender is TABDatiGenerali, so this test is then true.
            Case sender IsNot TabPannello
                If IsNumeric(txtSlordaPiantaTerreno.Text) Then istanzaPhv.Slorda = CDbl(txtSlordaPiantaTerreno.Text) Else istanzaPhv.Slorda = 0
                CtrDatiProgetto1.txtSuperficie.Value = Format(istanzaPhv.Slorda, "#,##0.0")
        End Select
    End Sub

    ''' <summary>
    ''' Errors are skipped line by line, so Dispose at the end still runs if the dialog or the file
    ''' steps fail.
    ''' </summary>
    Private Sub Help_TicketConFile(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim frmTicket As New Strumenti.frmTicketNew
        frmTicket.Modulo = "COMUNITÀ ENERGETICHE"
        frmTicket.Note = ""
        If frmTicket.ShowDialog() = DialogResult.OK Then
            If frmTicket.IDTicket > 0 Then
                Dim percorso As String
                ' Files are prepared only when the dialog returned OK, a ticket id above 0 was
                ' issued, and the user asked to attach files.
                If frmTicket.FileRichiesto Then
                    percorso = IO.Path.Combine(Strumenti.Programma.Folder_Assistenza, "domanda.txt")
                    ' The old question file is deleted first, so the archive carries only this
                    ' ticket's text.
                    If IO.File.Exists(percorso) Then IO.File.Delete(percorso)
                    IO.File.WriteAllText(percorso, frmTicket.TestoCompleto)
                    ' The screen capture is taken before the archive is built.
                    Strumenti.Supporto.FotografaSchermo(Me.Handle, "COMUNITÀ ENERGETICHE", True, "")

                    'Zippo il file scelto
                    percorso = Strumenti.Supporto.CreaFileZIPPerAssistenza(Me.pNomeFileCorrente, True, True, frmTicket.IDTicket, True, Nothing)
                End If
            End If
        End If
        frmTicket.Dispose()
    End Sub

    Private Sub Help_VideoCORSO(sender As Object, e As EventArgs)
        Strumenti.Supporto.AvviaFilmato(Strumenti.frmFilmato.E_FILMATO.ComunitaEnergetiche)
    End Sub

    ''' <summary>
    ''' The panel is 530 wide and is moved against the form's right edge on each call, so it follows
    ''' a resized form; each call flips its visibility.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)
        On Error Resume Next
        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Strumenti.Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width
        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()
    End Sub

#End Region

#Region "Gestione pulsanti configurati"
    ''' <summary>
    ''' pCreaSelfService makes the setup run once; without it a second call would hit
    ''' DizioPulsanti.Add with an existing key and raise.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService()
        If pCreaSelfService Then Exit Sub
        pCreaSelfService = True
        Me.RibbonBarDati_Last.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.RibbonBarCartaSolare_Last.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.RibbonBarCaricoElettrico_Last.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.RibbonBarPannello_Last.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.RibbonBarCalcolo_Last.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.RibbonBarBonus_Last2.HorizontalItemAlignment = CType(2, DevComponents.DotNetBar.eHorizontalItemsAlignment)

        Dim btnLocalHelp As DevComponents.DotNetBar.ButtonItem
        ' The button is placed on RibbonBarDati_Last; help_SpostaPulsante can later add it to
        ' other ribbon bars.
        btnLocalHelp = Strumenti.clStrumenti.creaPulsante("", "btnHelp_SelfService_relazione", Archivi.My.Resources.Resources.assistenza2, False, False, String.Empty, Me.RibbonBarDati_Last, Nothing, Nothing)
        btnLocalHelp.Tag = Strumenti.frmFAQnew.E_COSA_ESPONGO.Relazione
        btnLocalHelp.Cursor = Cursors.Hand
        Strumenti.Tooltip.Tooltip_CreaSuper(btnLocalHelp, "Assistenza tecnica", "Le risposte alle domande più richieste", Nothing)
        AddHandler btnLocalHelp.Click, AddressOf Me.help_MostraPannelloADestra
        ' Every later lookup (badge, move, polling) depends on this key.
        DizioPulsanti.Add("btnHelp_SelfService_relazione", btnLocalHelp)

        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", Strumenti.frmFAQnew.E_COSA_ESPONGO.Relazione)

        'Disposi il multiopzione PER TUTTI I PULSANTI HELP aggiunti
        btnHelp.SubItems.Clear()
        AddHandler btnHelp.Click, AddressOf Me.help_MostraPannelloADestra

        ' Shows the "New" badge at once if the FAQ content was updated.
        aggiornaSelfService()
    End Sub

    ''' <summary>
    ''' Hosts an Archivi.ctrAiuto, filling the panel through a ControlContainerItem, and routes its
    ''' four request events to this form's handlers.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(nome As String, i As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        Dim utente As New Archivi.ctrAiuto
        utente.modulo = "COMUNITÀ ENERGETICHE"
        utente.Dock = DockStyle.Fill
        AddHandler utente.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler utente.apriVideo, AddressOf Help_VideoCORSO
        AddHandler utente.apriTicketRapido, AddressOf TicketRapido
        AddHandler utente.apriTicket, AddressOf Help_TicketConFile
        Dim contr As New DevComponents.DotNetBar.ControlContainerItem
        contr.Control = utente
        ItemPanelHelp.Items.Add(contr)
    End Sub

    ''' <summary>
    ''' Opens the FAQ page in the default browser only when the connectivity check succeeds;
    ''' otherwise it shows a message.
    ''' </summary>
    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        'Apro la pagina
        On Error Resume Next
        Dim connesso As Boolean = False
        Dim ris As String = ""
        If Strumenti.Programma.ConnessoInternet(connesso, ris) Then
            Process.Start("https://www.supporto.example/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' When the FAQ is marked updated, the first button whose key matches either name
    ''' case-insensitively gets a red "New" badge, and the loop ends there.
    ''' </summary>
    Private Sub aggiornaSelfService()
        On Error Resume Next
        If DizioPulsanti IsNot Nothing Then
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
                If Strumenti.frmFAQnew.SelfServiceAggiornato Then
                    For Each Elem In DizioPulsanti
                        If (Elem.Key.ToLower = "btnhelp_selfservice_relazione3") Or (Elem.Key.ToLower = "btnhelp_selfservice_relazione") Then
                            Elem.Value.NotificationMarkText = "New"
                            Elem.Value.NotificationMarkColor = Color.Red
                            Elem.Value.NotificationMarkSize = 30
                            Elem.Value.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.TopLeft
                            Exit Sub
                        End If
                    Next
                End If
            End If
        End If
    End Sub

#End Region

#Region "Gestione menu"
    Private Sub ApplicationButton1_PopupShowing(sender As Object, e As EventArgs) Handles ApplicationButton1.PopupShowing
        On Error Resume Next
        ' Dividing with / gives a Double that is rounded to the Integer width, for example 801 / 2
        ' = 400.5 becomes 400.
        panelEx2.Width = superTabControlPanel1.Width / 2
    End Sub

    ''' <summary>
    ''' The shared help button is added to the given ribbon bar only when that bar does not hold it
    ''' already; the tag parameter plays no part here.
    ''' </summary>
    Private Sub help_SpostaPulsante(dove As DevComponents.DotNetBar.RibbonBar, tagga As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") = False Then Exit Sub
        If dove.Items.Contains(DizioPulsanti("btnHelp_SelfService_relazione")) = False Then dove.Items.Add(DizioPulsanti("btnHelp_SelfService_relazione"))
    End Sub

    ''' <summary>
    ''' Runs on the worker thread: nothing is queried when offline or in the trial, and then the Tag
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next
        Dim connesso As Boolean = False
        Dim risult As String = ""
        Dim usaproxy As Boolean
        If Strumenti.Programma.ConnessoInternet(connesso, risult) Then
            If Strumenti.Programma.IsProva = False Then
                Dim istanza As New Strumenti.it.logical.www4.Service1
                Dim serverproxy As String = ""
                Dim portaproxy As String = ""
                Dim loginproxy As String = ""
                Dim passwordproxy As String = ""
                Dim user As String = ""
                Dim password As String = ""
                'Carico dalla memoria del Cloud le info in caso di proxy
                Strumenti.Abilitazione.Cloud_CaricaInfoLogin(user, password, usaproxy, serverproxy, portaproxy, loginproxy, passwordproxy, "")
                If usaproxy = True Then
                    'Provo ad impostare l'utilizzo del proxy
                    Dim myProxy As New System.Net.WebProxy(serverproxy)
                    ' The port is set only when it is numeric and the server text gave an address,
                    ' for example a port text of "8080" rebuilds the address with port 8080.
                    If IsNumeric(portaproxy) AndAlso myProxy.Address IsNot Nothing Then
                        Dim ub As New UriBuilder(myProxy.Address)
                        ub.Port = CInt(portaproxy)
                        myProxy.Address = ub.Uri
                    End If
                    ' With no proxy login, the current Windows credentials are used.
                    If String.IsNullOrEmpty(loginproxy) Then
                        myProxy.UseDefaultCredentials = True
                    Else
                        myProxy.Credentials = New System.Net.NetworkCredential(loginproxy, passwordproxy)
                    End If
                    istanza.Proxy = myProxy
                End If
                ' The count of waiting answers is stored in the button's Tag for the completion
                ' handler to read.
                DizioPulsanti("btnHelp_SelfService_relazione").Tag = istanza.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong, "TERMOLOG")
            End If
        End If
    End Sub
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Dim btn As DevComponents.DotNetBar.ButtonItem
            btn = DizioPulsanti("btnHelp_SelfService_relazione")
            'Gestisce il numeratore sul pulsante dell'help congetturale
            Dim n As Integer = CInt(btn.Tag)
            If n > 0 Then
                ' A count of 3 gives the badge text "3".
                btn.NotificationMarkText = String.Format("{0}", n.ToString)
                btn.NotificationMarkColor = Color.Red
                btn.NotificationMarkSize = 30
                btn.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.TopLeft
            Else
                btn.NotificationMarkText = ""
                btn.Text = ""
            End If
            ' The ticket button, if registered, copies the same text and colour with a smaller
            ' badge of size 20.
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim bt As DevComponents.DotNetBar.ButtonItem
                bt = DizioPulsanti("btnHelp_SelfService_relazioneTicket")
                bt.NotificationMarkText = btn.NotificationMarkText
                bt.NotificationMarkColor = btn.NotificationMarkColor
                bt.NotificationMarkSize = 20
                bt.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.TopLeft
            End If
        End If

        ' Polling resumes even when the help button is not registered.
        TimerTicketRapidi.Start()
    End Sub

    ''' <summary>
    ''' The counter runs from 0 up to cMinutiUpdateTicketRapidi, so the worker starts on tick N+1
    ''' for a limit N; with N = 2, ticks 1 and 2 raise it to 2 and tick 3 starts the worker.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimerTicketRapidi.Tick
        On Error Resume Next
        If pMinutiPerTicketRapidi >= cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi = 0
            ' The timer stays stopped while the worker runs and is started again only by the
            ' completion handler.
            TimerTicketRapidi.Stop()
            BackgroundWorker2.RunWorkerAsync()
        Else
            pMinutiPerTicketRapidi += 1
        End If
    End Sub

    ''' <summary>
    ''' Refuses in the trial, when offline or when the client code reads 0, before opening the
    ''' quick-ticket flow.
    ''' </summary>
    Private Sub TicketRapido(sender As Object, e As EventArgs)
        On Error Resume Next
        If Strumenti.Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
        Else
            Dim connesso As Boolean = False
            Dim ris As String = ""
            If Not Strumenti.Programma.ConnessoInternet(connesso, ris) Then MsgBox("Connessione ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione) : Exit Sub
            If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione) : Exit Sub
            ' The timer is stopped so it cannot start the worker while this request is made.
            TimerTicketRapidi.Stop()

            Strumenti.Supporto.TicketRapidi()

            ' Refreshes the answer count right after the ticket instead of waiting for the timer.
            BackgroundWorker2.RunWorkerAsync()

        End If
    End Sub
#End Region

End Class
End Namespace
