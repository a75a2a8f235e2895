' Runs the help and self-service area of the installations ribbon form, a periodic background
' check for support tickets waiting for an answer, the report tab that is built on first use, and
' drawing buttons that pass their work to the Ig1 drawing control. Interfaccia_CreaHelpSelfService
' creates one assistance button and stores it in DizioPulsanti under the key
' "btnHelp_SelfService_relazione". The other help routines find the button through that key and do
' nothing while it is absent. BackgroundWorker2 leaves the waiting-ticket count in that button's
' Tag, the completion handler turns the count into a notification mark and restarts
' TimerTicketRapidi, and the timer's ticks start the worker again.
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.IG
Imports TERMOLOG.Servizi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "PULSANTE SELF SERVICE"

    ''' <summary>
    ''' Rebuilt each time the help popup opens, so labels show the current subscription, studio,
    ''' version, cloud and proxy state. With On Error Resume Next, a failing step is skipped and the
    ''' remaining labels are still updated.
    ''' </summary>
    Private Sub btnHelp_PopupShowing(sender As Object, e As EventArgs) Handles btnHelp.PopupShowing
        On Error Resume Next

        ' The subscription entry appears only outside trial and academy modes. If the expiry text
        ' returned for the package contains "scaduto", the button gets a warning symbol; otherwise
        ' the symbol is cleared, so a renewed subscription loses it.
        If Programma.IsProva() = False AndAlso AbilitazioneCache.Cache.Academy() = False Then
            btnHelp_Abbonamento.Text = String.Format("Il mio abbonamento <font color=""Gray"">({0})</font>", Abilitazione.Abbonamento_Scadenza(Abilitazione.ABBONAMENTO_PACCHETTI.Termolog))
            If btnHelp_Abbonamento.Text.Contains("scaduto") Then
                btnHelp_Abbonamento.Symbol = "57393"
            Else
                btnHelp_Abbonamento.Symbol = ""
            End If
        Else
            btnHelp_Abbonamento.Visible = False
        End If

        ' Studio data is loaded on demand. The ID is checked again after loading, because
        ' CaricaDati can still leave it at 0, and in that case the label asks the user to set the
        ' data.
        If AnagraficaStudio.Studio.ID = 0 Then
            AnagraficaStudio.CaricaDati()
        End If
        If AnagraficaStudio.Studio.ID = 0 Then
            btnHelp_DatiStudio.Text = String.Format(My.Resources.Resources.Dati_del_mio_studio_font_color, My.Resources.Resources.clicca_per_impostare)
        Else
            btnHelp_DatiStudio.Text = String.Format(My.Resources.Resources.Dati_del_mio_studio_font_color, AnagraficaStudio.Studio.ToString)
        End If
        btnHelp_DatiStudio.RecalcSize()

        btnHelp_Autoupdate.Text = Programma.LabelVersioneText()
        btnHelp_Autoupdate.RecalcSize()

        Dim UserName As String, Password As String
        ' Both values are filled through ByRef parameters. Only when both the user name and the
        ' password are non-empty is the cloud access shown as configured.
        Abilitazione.Cloud_Credenziali_Get(UserName, Password)
        If UserName <> "" And Password <> "" Then
            btnHelp_Cloud.Text = My.Resources.Resources.Accesso_Cloud_font_color_Gray_
        Else
            btnHelp_Cloud.Text = My.Resources.Resources.Accesso_Cloud_font_color_Gray_0
        End If
        btnHelp_Cloud.RecalcSize()

        If Abilitazione.Cloud_HaProxy() Then
            btnHelp_Proxy.Text = My.Resources.Resources.Credenziali_proxy_font_color_G
        Else
            btnHelp_Proxy.Text = My.Resources.Resources.Credenziali_proxy_font_color_G0
        End If
        btnHelp_Proxy.RecalcSize()

    End Sub

    Private Sub btnHelp_Java_Click(sender As Object, e As EventArgs) Handles btnHelp_Java.Click
        On Error Resume Next
        Supporto.MostraInfoJava()

    End Sub

    Private Sub btnHelp_Cloud_Click(sender As Object, e As EventArgs) Handles btnHelp_Cloud.Click
        On Error Resume Next

        ' The cloud button and the proxy button open the same settings dialog on the cloud tab.
        ' The dialog result is ignored, and the form is disposed because ShowDialog does not
        ' dispose it.
        Dim impo As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
        impo.MostraCloud()
        If impo.ShowDialog = DialogResult.OK Then
        End If
        impo.Dispose()

    End Sub

    Private Sub btnHelp_Proxy_Click(sender As Object, e As EventArgs) Handles btnHelp_Proxy.Click
        On Error Resume Next

        Dim impo As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
        impo.MostraCloud()
        If impo.ShowDialog = DialogResult.OK Then
        End If
        impo.Dispose()

    End Sub


    ''' <summary>
    ''' Toggles the help panel docked to the right edge. With a form 1400 pixels wide, Left becomes
    ''' 1400 - 530 = 870. BringToFront keeps the panel above the ribbon content on each toggle.
    ''' </summary>
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)
        On Error Resume Next

        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Programma.fontNuovo

        ItemPanelHelp.Left = Me.Width - ItemPanelHelp.Width
        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()


    End Sub

    Private Sub Interfaccia_CreaHelpSelfService()
        ' The pCreaSelfService flag makes the setup run only once, so no second button, dictionary
        ' key or click handler is added if this is called again.
        If pCreaSelfService Then
            Exit Sub
        End If
        pCreaSelfService = True
        ' Right alignment of every tab's last ribbon bar keeps the assistance button at the far
        ' right, whichever bar it is later placed in.
        RibbonBarImpianto_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarRelazione_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarHome_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarArchivi_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarRisultati_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right
        RibbonBarStampa_Last.HorizontalItemAlignment = eHorizontalItemsAlignment.Right

        'Crea pulsante help e sottomenu
        Dim btnSelf = clStrumenti.creaPulsante("", "btnHelp_SelfService_relazione", Archivi.My.Resources.Resources.assistenza2, False, False, "", RibbonBarImpianto_Last, Nothing, Nothing)
        ' The Tag holds the FAQ section at first. BackgroundWorker2 later overwrites it with the
        ' count of waiting tickets.
        btnSelf.Tag = frmFAQnew.E_COSA_ESPONGO.Relazione
        Strumenti.Tooltip.Tooltip_CreaSuper(btnSelf, "Assistenza tecnica", "Le risposte alle domande più richieste", Nothing)
        AddHandler btnSelf.Click, AddressOf help_MostraPannelloADestra
        DizioPulsanti.Add("btnHelp_SelfService_relazione", btnSelf)

        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", frmFAQnew.E_COSA_ESPONGO.Relazione)

        ' The old submenu items are removed, and clicking the help button now toggles the
        ' right-hand panel instead of opening a list.
        btnHelp.SubItems.Clear()
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

        ' Called last because it looks up the key just added to DizioPulsanti.
        aggiornaSelfService()
    End Sub


    ''' <summary>
    ''' Neither parameter is used. The method builds the assistance control, wires its FAQ, video,
    ''' quick-ticket and ticket events to this form's handlers, and places it in ItemPanelHelp
    ''' through a ControlContainerItem.
    ''' </summary>
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(nome As String, i As frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        'SOTTOMENU Assistenza
        Dim Aiuto As New ctrAiuto
        Aiuto.modulo = "IMPIANTI"
        Aiuto.Dock = DockStyle.Fill
        AddHandler Aiuto.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler Aiuto.apriVideo, AddressOf btnHelp_VideoCORSO_Click
        AddHandler Aiuto.apriTicketRapido, AddressOf btnTicketRapido_Click
        AddHandler Aiuto.apriTicket, AddressOf btnHelp_UpLoad_Click

        Dim Cnt3 As New DevComponents.DotNetBar.ControlContainerItem
        Cnt3.Control = Aiuto
        ItemPanelHelp.Items.Add(Cnt3)

    End Sub

    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        On Error Resume Next


        Dim internet As Boolean = False
        Dim messaggio As String = ""
        ' The connectivity check fills its two ByRef arguments. Only its Boolean result decides
        ' whether the support FAQ page opens in the default browser or a message is shown.
        If Programma.ConnessoInternet(internet, messaggio) = True Then
            Process.Start("https://support.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
        End If

    End Sub

    Private Sub Aiuto_CFP()
        On Error Resume Next

        Programma.OffertaCFP()
    End Sub

    ''' <summary>
    ''' Puts a red "New" mark on the assistance button when the self-service content has been
    ''' updated. The lookup compares keys in lower case, and the method stops at the first key
    ''' matching either accepted name.
    ''' </summary>
    Private Sub aggiornaSelfService()
        On Error Resume Next
        If DizioPulsanti Is Nothing Then
            Exit Sub
        End If
        ' Leaves before the enumeration if the button was never created, so a call before
        ' Interfaccia_CreaHelpSelfService has no effect.
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") = False Then Exit Sub

        If frmFAQnew.SelfServiceAggiornato() Then
            Dim P As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem).Enumerator = DizioPulsanti.GetEnumerator
            Do While P.MoveNext
                If P.Current.Key.ToLower = "btnhelp_selfservice_relazione3" Or P.Current.Key.ToLower = "btnhelp_selfservice_relazione" Then
                    With P.Current.Value
                        .NotificationMarkText = "New"
                        .NotificationMarkColor = Color.Red
                        .NotificationMarkSize = 30
                        .NotificationMarkPosition = eNotificationMarkPosition.BottomRight
                        Exit Sub
                    End With
                End If
            Loop
            P.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Adds the shared assistance button to the given ribbon bar only when it is not already there,
    ''' so showing a tab again does not add it twice. The tagga parameter is not read.
    ''' </summary>
    Private Sub help_SpostaPulsante(dove As RibbonBar, Optional tagga As frmFAQnew.E_COSA_ESPONGO = frmFAQnew.E_COSA_ESPONGO.legge10_relazione)
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") = False Then Exit Sub

        'sposta il pulsante Help
        If Not dove.Items.Contains(DizioPulsanti.Item("btnHelp_SelfService_relazione")) Then
            dove.Items.Add(DizioPulsanti.Item("btnHelp_SelfService_relazione"))
        End If


    End Sub

    ''' <summary>
    ''' Runs on the worker thread. In trial mode, or when there is no connection, it returns without
    ''' touching Tag, and the completion handler then reads whatever count was stored before.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next

        Dim internet As Boolean = False
        Dim messaggio As String = ""
        If Programma.ConnessoInternet(internet, messaggio) = True Then
            If Programma.IsProva() = True Then Exit Sub

            Dim Servizio As New Strumenti.it.logical.www4.Service1
            Dim ProxyHost As String = ""
            Dim ProxyPorta As String = ""
            Dim ProxyUser As String = ""
            Dim ProxyPass As String = ""
            Dim CloudUser As String = ""
            Dim CloudPass As String = ""
            Dim UsaProxy As Boolean = False
            ' All login and proxy values arrive through ByRef parameters. The proxy is applied
            ' only when UsaProxy comes back True.
            Abilitazione.Cloud_CaricaInfoLogin(CloudUser, CloudPass, UsaProxy, ProxyHost, ProxyPorta, ProxyUser, ProxyPass, "")
            If UsaProxy = True Then
                Dim p As New System.Net.WebProxy(ProxyHost)
                ' The port is applied only when it is numeric and the host gave an address. For
                ' example, a port text of "8080" replaces whatever port the host string produced,
                ' and text that is not a number leaves the address as it is.
                If IsNumeric(ProxyPorta) AndAlso p.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(p.Address)
                    ub.Port = CInt(ProxyPorta)
                    p.Address = ub.Uri
                End If
                ' With no proxy user, the current Windows credentials are sent to the proxy;
                ' otherwise the stored user and password are used.
                If String.IsNullOrEmpty(ProxyUser) Then
                    p.UseDefaultCredentials = True
                Else
                    p.Credentials = New System.Net.NetworkCredential(ProxyUser, ProxyPass)
                End If
                Servizio.Proxy = p
            End If

            ' The count of waiting answers is passed to RunWorkerCompleted through the button's
            ' Tag rather than through e.Result.
            DizioPulsanti.Item("btnHelp_SelfService_relazione").Tag = Servizio.getTicketAnswerWaitingPerPacchetto(Abilitazione.CodiceClienteStrong, "TERMOLOG")

        End If

    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next

        'http://www.iconarchive.com/tag/mail-icon/

        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            With DizioPulsanti.Item("btnHelp_SelfService_relazione")
                ' CInt of an empty Tag gives 0, so the no-answers branch also covers a worker run
                ' that stored nothing. A count of 3 shows a red mark reading "3" at the bottom
                ' right.
                Dim conta As Integer = CInt(.Tag)
                If conta > 0 Then
                    .NotificationMarkText = String.Format("{0}", conta.ToString)
                    .NotificationMarkColor = Color.Red
                    .NotificationMarkSize = 30
                    .NotificationMarkPosition = eNotificationMarkPosition.BottomRight
                Else
                    ' With no waiting answers, both the mark and the button text are cleared.
                    .NotificationMarkText = ""
                    .Text = ""
                End If

                ' When a ticket button exists, it copies the main button's mark text and colour,
                ' shown at a smaller size of 20, so the two stay in step.
                If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                    With DizioPulsanti.Item("btnHelp_SelfService_relazioneTicket")
                        .NotificationMarkText = DizioPulsanti.Item("btnHelp_SelfService_relazione").NotificationMarkText
                        .NotificationMarkColor = DizioPulsanti.Item("btnHelp_SelfService_relazione").NotificationMarkColor
                        .NotificationMarkSize = 20
                        .NotificationMarkPosition = eNotificationMarkPosition.BottomRight
                    End With
                End If
            End With
        End If

        ' The timer is restarted only here, after the worker has finished, so ticks never start a
        ' second worker while one is running.
        TimerTicketRapidi.Start()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimerTicketRapidi.Tick
        On Error Resume Next

        ' The counter goes up by one on each tick until it reaches cMinutiUpdateTicketRapidi. With
        ' a threshold of 2, ticks go 0→1, then 1→2, and the third tick resets the counter, stops
        ' the timer and starts the worker.
        If pMinutiPerTicketRapidi >= cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi = 0
            TimerTicketRapidi.Stop()
            BackgroundWorker2.RunWorkerAsync()
        Else
            pMinutiPerTicketRapidi += 1
        End If


    End Sub

    Private Sub btnTicketRapido_Click(sender As Object, e As EventArgs)
        On Error Resume Next

        ' Three checks run in order before the quick-ticket window opens: not in trial mode, an
        ' internet connection, and a non-zero customer code. Each failure shows its own message
        ' and stops.
        If Programma.IsProva = True Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
            Exit Sub
        End If

        Dim internet As Boolean = False
        Dim messaggio As String = ""
        If Programma.ConnessoInternet(internet, messaggio) = False Then
            MsgBox("Connessione ad internet mancante", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
            Exit Sub
        End If

        If Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
            Exit Sub
        End If

        ' Polling pauses while the quick-ticket window is used. The worker then refreshes the
        ' count at once, and its completion handler starts the timer again.
        TimerTicketRapidi.Stop()
        Supporto.TicketRapidi()
        BackgroundWorker2.RunWorkerAsync()

    End Sub

#End Region

#Region "RELAZIONE"

    ''' <summary>
    ''' crea ribbonbar, tabRelazione e controlli 
    ''' </summary>
    Private Sub creaControlli_Relazione()
        ' The early exit makes creation happen only once. The temporary Location has no effect
        ' once Dock Fill is applied, and the control starts hidden until its tab is shown.
        On Error Resume Next
        If ctrRelazione1 IsNot Nothing Then Exit Sub

        'crea ribbonbar
        interfaccia_Crea_TABRelazione()

        ' Layout is suspended while the control is set up and added, so the form lays out once
        ' instead of after each property change.
        SuspendLayout()

        ctrRelazione1 = New ctrDatiGenerali
        ctrRelazione1.Visible = False

        ctrRelazione1.Location = New Point(2000, 300)
        ctrRelazione1.Size = Ig1.Size
        ' The report control shares the drawing control's current installation and the form's
        ' temporary folder, so it works on the same data.
        ctrRelazione1.Impianto = Ig1.pImpianto
        ctrRelazione1.FolderTemp = FolderTemp
        ctrRelazione1.Dock = DockStyle.Fill

        Controls.Add(ctrRelazione1)

        ResumeLayout()


    End Sub

    Private Sub interfaccia_Crea_TABRelazione()

        ' A tools bar that already has items means the tab has been built, so the buttons are not
        ' created a second time.
        If RibbonBarRelazione_Strumenti.Items.Count > 0 Then Exit Sub
        Programma.init_Form_SistemaRibbonBar(RibbonBarRelazione_Last)
        Programma.init_Form_SistemaRibbonBar(RibbonBarRelazione_Strumenti)

        Dim btn As DevComponents.DotNetBar.ButtonItem

        btn = clStrumenti.creaPulsante(My.Resources.Resources.Revisioni, "btnRelazione_Revisioni", My.Resources.Resources.A16locale, False, False, My.Resources.Resources.Mostra_le_revisioni_effettuate, RibbonBarRelazione_Strumenti, Nothing, Nothing)
        AddHandler btn.Click, AddressOf Relazione_Revisione

        RibbonBarRelazione_Strumenti.RecalcLayout()
        RibbonBarRelazione_Strumenti.Left = 0
        ' Places the last bar right after the tools bar. With the tools bar at 0 and 120 pixels
        ' wide, RibbonBarRelazione_Last.Left becomes 120.
        RibbonBarRelazione_Last.Left = RibbonBarRelazione_Strumenti.Left + RibbonBarRelazione_Strumenti.Width
    End Sub

    Private Sub Relazione_Revisione()
        On Error Resume Next

        ' Revisions are loaded from the temporary folder, edited in the notes dialog, and saved
        ' back after the dialog closes, whatever button closed it.
        Dim Revisioni As New Revisioni.clRevisioni
        Revisioni.Carica(FolderTemp)

        Dim fRev As New frmNote(FolderTemp)
        fRev.LeRevisioni = Revisioni
        fRev.ShowDialog()
        fRev.Dispose()

        Revisioni.Salva(FolderTemp)

    End Sub

#End Region


    ''' <summary>
    ''' Returns False only when the report tab is selected and its data cannot be saved. In that
    ''' case the ribbon reselects the tab so the user stays on it. There is no error trap here, so
    ''' an exception from Registra reaches the caller.
    ''' </summary>
    Private Function ModificaPendente() As Boolean

        'RELAZIONE
        If TabSelezionata Is TABRelazione Then
            If ctrRelazione1.Registra() = False Then
                RibbonControl2.SelectedRibbonTabItem = TabSelezionata
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub btnImpianto_Disegno_SpezzaTubo_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_SpezzaTubo.Click
        ' Shows the quick hint, which mentions Ctrl for splitting the tube in two, before the
        ' drawing control starts the split action.
        frmHelpFast.GetHelp("Aggiunge un vertice al tubo nel punto cliccato con il mouse<br/>Tieni premuto il tasto <b>Ctrl</b> per separare il tubo in due parti", frmHelpFast.E_HELP.Tubi_Separa, True)

        Ig1.Modifica_Impianti_SpezzaTubo()

    End Sub

    Private Sub btnImpianto_Disegno_EliminaSfondo_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_EliminaSfondo.Click

        Ig1.Sfondo_Elimina(True, True)

    End Sub

    Private Sub btnImpianto_Disegno_CentraSfondo_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_CentraSfondo.Click
        Ig1.Sfondo_SpostaNellOrigine(False)
    End Sub

    Private Sub btnImpianto_Disegno_DisegnaSPline_CheckedChanged(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_DisegnaSPline.CheckedChanged
        Ig1.Impianti_UsaSpline()
    End Sub

    Private Sub btnImpianto_Disegno_Livello_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Livello.Click
        Ig1.Edificio_NuovoLivello()

    End Sub

    Private Sub btnImpianto_Disegno_Dispersioni_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Dispersioni.Click
        ' Puts the drawing control into the mode used to assign powers.
        Ig1.Modo_Cambia(IG.IG.E_MODO.Potenze_ImpostaTuba)

    End Sub

    Private Sub btnImpianto_Disegno_Tubi_H_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Tubi_H.Click
        ' When at least two tubes, or at least two adductions, are selected, they are joined
        ' first; otherwise the hint is shown. For example, one tube with one adduction reaches
        ' neither count. In either case the straightening call runs afterwards.
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.TuboImpianto) >= 2 OrElse Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.Adduzione) >= 2 Then
            Ig1.Impianti_Tubi_Unisci()
        Else
            frmHelpFast.GetHelp("Rende orizzontali i tubi selezionati.<br/><br/>1. Seleziona due o più tubi<br/>2. Clicca questo comando", frmHelpFast.E_HELP.Tubi_ComeH, True)
        End If


        Ig1.Impianti_Tubi_Rendi_H()

    End Sub

    Private Sub btnImpianto_Disegno_Tubi_V_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Tubi_V.Click
        ' Uses the same test as the horizontal command: join when two or more tubes or two or more
        ' adductions are selected, otherwise show the hint, and then make the selection vertical.
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.TuboImpianto) >= 2 OrElse Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.Adduzione) >= 2 Then
            Ig1.Impianti_Tubi_Unisci()
        Else
            frmHelpFast.GetHelp("Rende verticali i tubi selezionati.<br/><br/>1. Seleziona due o più tubi<br/>2. Clicca questo comando", frmHelpFast.E_HELP.Tubi_Verticali, True)

        End If


        Ig1.Impianti_Tubi_Rendi_V()

    End Sub

    Private Sub btnImpianto_Disegno_Tubi_Paralleli_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Tubi_Paralleli.Click
        ' Uses the same selection test, then calls the parallel command whichever branch was
        ' taken.
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.TuboImpianto) >= 2 OrElse Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.Adduzione) >= 2 Then
            Ig1.Impianti_Tubi_Unisci()
        Else
            frmHelpFast.GetHelp("Rende paralleli i tubi selezionati.<br/><br/>1. Seleziona due o più tubi<br/>2. Clicca questo comando", frmHelpFast.E_HELP.Tubi_Paralleli, False)
        End If

        Ig1.Impianti_Tubi_Rendi_Paralleli()

    End Sub

    Private Sub btnImpianto_Disegno_Misura_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Misura.Click

        frmHelpFast.GetHelp("Misura una distanza o un'area.<br/><br/>1. Clicca punto di inizio e punto finale per conoscerne la distanza<br/>2. Se definisci più di due punti verranno mostrati l'area e il perimetro del poligono disegnato", frmHelpFast.E_HELP.Tubi_Misura, True)

        ' Switches the drawing control into measuring mode. Two points give a distance, and more
        ' points give the area and perimeter of the polygon.
        Ig1.Modo_Cambia(IG.IG.E_MODO.Impianto_Misura)

    End Sub

    Private Sub btnImpianto_Disegno_Tubi_Unisci_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Tubi_Unisci.Click
        ' Joins only when two or more tubes, or two or more adductions, are selected; otherwise
        ' only the hint appears and nothing changes.
        If Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.TuboImpianto) >= 2 OrElse Ig1.pImpianto.collOggetti.ContaElementiSelezionati(False, Archivi.clClasseBase.E_TIPO_OGGETTO.Adduzione) >= 2 Then
            Ig1.Impianti_Tubi_Unisci()
        Else
            frmHelpFast.GetHelp("Unisce due o più tubi selezionati e connessi fra loro.<br/><br/>1. Seleziona due o più tubi che siano già connessi fra loro", frmHelpFast.E_HELP.Tubi_Unisci, True)
        End If

    End Sub

    Private Sub btnImpianto_Disegno_Tubo_TogliPunto_Click(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_Tubo_TogliPunto.Click
        frmHelpFast.GetHelp("Elimina un vertice di un tubo o di una adduzione.<br/><br/>1. Clicca sul punto del tubo o della adduzione che vuoi eliminare", frmHelpFast.E_HELP.Tubi_Semplifica, False)

        ' Puts the drawing control into the mode where a click removes a vertex from a tube or
        ' adduction.
        Ig1.Modo_Cambia(IG.IG.E_MODO.Impianto_TogliPunto)
    End Sub

    Private Sub btnImpianto_Disegno_AttivaCommenti_CheckedChanged(sender As Object, e As EventArgs) Handles btnImpianto_Disegno_AttivaCommenti.CheckedChanged

        ' Passes the event unchanged to IG_Pannello_Commenti.
        IG_Pannello_Commenti(sender, e)


    End Sub

    Private Sub ricaricaTreeViewStampa()
        ' The print tree is reloaded only when the print control has already been created.
        If ctrStampe1 Is Nothing = False Then
            ctrStampe1.New_Load()
        End If

    End Sub

End Class
End Namespace
