' Drives the solar thermal form: it rebuilds the sun chart when the municipality or the 3D
' obstacles change, computes loop efficiency and loss figures for the collector field, and runs
' the help and support-request side panel. A municipality change stores the coordinates, rebuilds
' the sun model, discards the chart and loads that municipality's climate data in
' BackgroundWorker1. Its completion handler fills a monthly irradiation grid and restarts the load
' if a newer change is pending. BackgroundWorker2 and TimerTicketRapidi take turns polling a web
' service for waiting support answers, and the count is passed through the help button's Tag.
Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Set when a municipality change arrives while BackgroundWorker1 is busy. The completion
    ''' handler clears it and starts one more load, so several changes during one load cause only
    ''' one reload.
    ''' </summary>
    Private pRicaricaComune As Boolean

    Private Sub iniettaOstacoli() Handles ctr3D.ostacoliGenerati
        ' The chart may have been disposed and set to Nothing by a municipality change, so it is
        ' rebuilt before the obstacles are copied into it.
        Call istanziaCartaSolare()
        ' Old obstacles are cleared even when the 3D view produced none. The chart is redrawn in
        ' either case.
        If Not IsNothing(ctrCartaSolare1) AndAlso Not IsNothing(ctrCartaSolare1.Ostacoli) Then
            ctrCartaSolare1.Ostacoli.Ostacoli.Clear()
        End If
        If Not IsNothing(ctr3D.ostacoli) AndAlso ctr3D.ostacoli.Count > 0 Then
            If Not IsNothing(ctrCartaSolare1) AndAlso Not IsNothing(ctrCartaSolare1.Ostacoli) Then
                ' The chart gets the 3D view's obstacle objects themselves, not copies of them.
                ctrCartaSolare1.Ostacoli.Ostacoli.AddRange(ctr3D.ostacoli)
            End If
        End If

        If Not IsNothing(ctrCartaSolare1) Then ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub butNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNuovo.Click
        ctrCartaSolare1.nuovo()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles LinkLabel1.Click
        On Error Resume Next
        ' True when the combo holds a collector from the personal archive. Otherwise the selection
        ' is one of the standard collectors, whose Id converts to E_COLLETTORE_STANDARD.
        If Archivi.clServizio.SelezionatoCollettoreSol_DaArchivio(cmbCollettore) Then
            'in cmbCollettore è selezionato un pannello di arcihvio ... e la stringa guid pannello
            Dim idPannello As Integer = CType(cmbCollettore.Items(cmbCollettore.SelectedIndex), Strumenti.clElementoCombo).Id
            ' Id -99 marks the current panel, which exists only as a temporary copy and so cannot
            ' be opened in the archive editor.
            If idPannello = -99 Then
                'è il pannello corrente, non è in archivio ...
                MsgBox("Il pannello selezionato è solamente una copia temporanea, non presente nell'archivio personale. Per apportare modifiche ai dati del pannello devi aggiungere o importare nell'archivio il pannello di marca originale.", MsgBoxStyle.Information, "Attenzione")
            Else
                'ISTANZIO il movimento di archivio
                Dim frmArch As New frmArchivioPannelloSolare(idPannello)

                'visualizzo
                frmArch.ShowDialog()
                frmArch.Dispose()
                'a) STORIZZAZIONE DEL PANNELLO PRECEDENTEMENTE PREDISPOSTo->Archivello!
                Dim cosaera As String = cmbCollettore.Text
                With cmbCollettore
                    ' Edits in the archive dialog can change the list, so the combo is refilled
                    ' and the local panel is added again. Then the entry with the same Id is
                    ' selected again, which keeps the user's choice even if its position moved.
                    Archivi.Elementi.clPannelloSolare.RiempiComboCollettori(cmbCollettore, False)
                    Archivi.Elementi.clPannelloSolare.aggiungiPannelloLocale(pIstanzaSolare, cmbCollettore)  'non sapendo che pannello è ..."%pannello"
                    For i = 0 To .Items.Count - 1
                        If CType(cmbCollettore.Items(i), Strumenti.clElementoCombo).Id = idPannello Then
                            .SelectedIndex = i
                            Exit For
                        End If
                    Next
                End With
            End If
        Else
            'caso fosse un pannellino standard....
            Dim standard_eta0, standard_alfa1, standard_alfa2, standard_iam As Double
            Dim stringadim As String = ""

            'prendo i valori predefiniti del collettore standard selezionato
            Dim idPredefinito As Archivi.clServizio.E_COLLETTORE_STANDARD = CType(cmbCollettore.SelectedItem, Strumenti.clElementoCombo).Id
            ' Each of the four default lookups gets the same standard id. The values are only
            ' shown to the user and are never stored on the form.
            standard_eta0 = Archivi.Solare.clSolare.DEFAULT_eta0_per_COLLETTORE_STANDARD(idPredefinito)
            standard_alfa1 = Archivi.Solare.clSolare.DEFAULT_a1_per_COLLETTORE_STANDARD(idPredefinito)
            standard_alfa2 = Archivi.Solare.clSolare.DEFAULT_a2_per_COLLETTORE_STANDARD(idPredefinito)
            standard_iam = Archivi.Solare.clSolare.DEFAULT_iam_per_COLLETTORE_STANDARD(idPredefinito)

            'mostro dimensionale -->recupero stringa calcolo...
            stringadim = Archivi.clServizio.COLLETTORE_STANDARD_DaEnumAString(idPredefinito) & vbCrLf & vbCrLf

            ' Each value is formatted with one decimal, for example an optical efficiency of 78.25
            ' shows as "78.3 %".
            stringadim &= My.Resources.Efficienza_ottica & standard_eta0.ToString("0.0") & " %" & vbCrLf
            stringadim &= My.Resources.Coeff_di_perdita_a1 & standard_alfa1.ToString("0.0") & vbCrLf
            stringadim &= My.Resources.Coeff_di_perdita_a2 & standard_alfa2.ToString("0.0") & vbCrLf
            stringadim &= My.Resources.Coefficiente_di_correzione_del & standard_iam.ToString("0.0") & vbCrLf

            MsgBox(stringadim, MsgBoxStyle.Information, My.Resources.Parametri_del_pannello)
        End If
    End Sub

    Private Sub btnCalcolo_15459_Click(sender As Object, e As System.EventArgs) Handles btnCalcolo_15459.Click
        On Error Resume Next

        ' Using disposes the comparison dialog on every path, including when the user cancels it.
        Using DlgCalcoloTermico As New UNI15459.frmConfronta_15459

            DlgCalcoloTermico.Text = ""
            ' A new GUID string names the scenario, so each opening works on a separate scenario
            ' in the temporary folder.
            DlgCalcoloTermico.Scenario = New Archivi.Certificazione.Scenario(System.Guid.NewGuid.ToString, folderTemp)
            DlgCalcoloTermico.Scenario.PrecalcolatoPerVAN = True
            DlgCalcoloTermico.Scenario.Note = "Scenario precalcolato per la valutazione economica"
            If DlgCalcoloTermico.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
        End Using
    End Sub

    Private Sub CtrDatiProgetto1_CambiatoComune(sender As Object, e As EventArgs) Handles CtrDatiProgetto1.CambiatoComune
        On Error Resume Next
        ' The sender's text is expected as "latitude|longitude", for example "45.07|7.68" gives
        ' 45.07 and 7.68 (CDbl follows the current culture). Under On Error Resume Next a missing
        ' part makes the assignment fail and be skipped, so the local variable stays 0.
        Dim latitudine As Double = CDbl(sender.ToString.Split("|")(0))
        Dim longitudine As Double = CDbl(sender.ToString.Split("|")(1))
        pLatitudine = latitudine
        pLongitudine = longitudine
        ' The sun model is built from the latitude and then given the longitude, so both must be
        ' set before it is used.
        Sole = New Archivi.Solare.clSole(pLatitudine)
        Sole.Longitudine = longitudine
        If Not ctrCartaSolare1 Is Nothing Then
            ' The chart is disposed instead of updated. iniettaOstacoli calls istanziaCartaSolare,
            ' which builds it again for the new location.
            ctrCartaSolare1.Dispose()
            ctrCartaSolare1 = Nothing
        End If
        ' Emptying the last loaded name makes the worker reload the municipality even if its name
        ' did not change.
        pLastComune = ""
        ' A change that arrives while a load is running is loaded when that load completes.
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync(CtrDatiProgetto1.Comune)
        Else
            pRicaricaComune = True
        End If
        ' Marks the project as changed whichever path the reload took.
        pModificato = True
    End Sub
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' The argument is the municipality name passed by RunWorkerAsync.
        Dim comune As String = e.Argument.ToString
        Dim ricalcolato As Boolean
        ' If the 1994 climate data are missing, a recalculation is forced, and the 2013 check is
        ' skipped because that recalculation is already requested.
        If Not Archivi.Elementi.Comune.Comune_HaDatiCimatici_1994_SqlCE(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(comune, False), Strumenti.Programma.Nome_db) Then
            'Richiedo la dichiarazione di ricalcolo, ma solo quando siamo certi che non li abbia
            Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(comune, False), False)
            ricalcolato = True
        End If
        If Not ricalcolato AndAlso Not Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(comune, False), Strumenti.Programma.Nome_db) Then
            'Richiedo la dichiarazione di ricalcolo, ma solo quando siamo certi che non li abbia
            Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(comune, False), False)
        End If
        ' Runs on the worker thread. pComuneCorrente is reloaded only when the name differs from
        ' the last completed load, and callers clear pLastComune to force a reload.
        If pLastComune <> comune Then
            pComuneCorrente.RetrieveFromDb(comune, Strumenti.Programma.Nome_db, Nothing)
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs on the UI thread after DoWork, so the loaded name is recorded only once the data
        ' are present.
        pLastComune = CtrDatiProgetto1.Comune
        ' A new 2×12 grid replaces the table. Row 0 holds the monthly direct horizontal
        ' irradiation and row 1 the diffuse one, and column c shows array index c-1, so columns 1
        ' to 12 map to indices 0 to 11.
        Tabella = New Syncfusion.Windows.Forms.Grid.GridControl
        Tabella.RowCount = 2
        Tabella.ColCount = 12
        For c As Integer = 1 To 12
            Tabella(0, c).CellValue = pComuneCorrente.Irradiazione_Diretta_H_2013(c - 1)
            Tabella(1, c).CellValue = pComuneCorrente.Irradiazione_Diffusa_H_2013(c - 1)
        Next
        If pRicaricaComune Then
            pRicaricaComune = False
            pLastComune = ""
            ' The worker is no longer busy inside its completion handler, so it can be started
            ' again here for the latest municipality.
            BackgroundWorker1.RunWorkerAsync(CtrDatiProgetto1.Comune)
        End If
    End Sub

    Private Sub butCalcolaEtaLoop_Click(sender As Object, e As EventArgs) Handles butCalcolaEtaLoop.Click
        On Error Resume Next
        ' The value is checked in three steps (empty, not numeric, zero) so the division below
        ' always gets a nonzero number.
        If txtUst.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor, MsgBoxStyle.Information, My.Resources.Solare_termico)
            txtUst.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtUst.Text) Then
            MsgBox(My.Resources.E_necessario_inserire_un_valor, MsgBoxStyle.Information, My.Resources.Solare_termico)
            txtUst.Focus()
            Exit Sub
        End If
        If CDbl(txtUst.Text) = 0 Then
            MsgBox(My.Resources.Non_è_possibile_calcolare_il_r & vbCr & My.Resources.Verrà_inserito_il_valore_di_de, MsgBoxStyle.Information, My.Resources.Solare_termico)
            txtUst.Focus()
            Exit Sub
        End If
        'CALCOLO ETA LOOP
        'devo calc Aperture totale, n° Pannelli totale
        Dim apertureTot As Double = gridPannelli(1, 2).CellValue * gridPannelli(1, 1).CellValue
        ' The expression is evaluated left to right: (1 − eta0/100 × aperture × a1 / Ust) × 100.
        ' With eta0 80, aperture 10, a1 4 and Ust 200, the product gives 0.16, so the result is
        ' 84.00.
        txtEtaLoop.Text = Format((1 - pPannello_Eta0 / 100 * apertureTot * pPannello_a1 / CDbl(txtUst.Text)) * 100, "#,##0.00")

    End Sub
    ''' <summary>
    ''' Dati: area collettore
    '''         alfa1, alfa2 seguenti le clSolare
    ''' </summary>
    Public Shared Function Calcola_ULoop(a1 As Double, a2 As Double, area As Double) As Double
        ' With a1 3.5, a2 0.015 and area 4, the result is 3.5 + 0.6 + 7/4 = 5.85. An area of 0
        ' divides a Double by zero and gives Infinity, with no exception.
        Return a1 + 40 * a2 + (5 + 0.5 * area) / area

    End Function
    Private Sub butCalcolaULoop_Click(sender As Object, e As EventArgs) Handles butCalcolaULoop.Click
        On Error Resume Next
        'CALCOLO ULOOP
        'devo calc Aperture totale, n° Pannelli totale
        Dim apertureTot As Double = gridPannelli(1, 2).CellValue * gridPannelli(1, 1).CellValue
        ' Shows three decimals, so 5.85 is displayed as 5.850.
        txtULoop.Text = Format(Calcola_ULoop(pPannello_a1, pPannello_a2, apertureTot), "#,##0.000")


    End Sub

    Private Sub Help_TicketConFile(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim dlg As New Strumenti.frmTicketNew With {.Modulo = "SOLARE", .Note = ""}
        If dlg.ShowDialog() = DialogResult.OK Then
            'se il ticket è significativo procedo con gli altri allegati
            If dlg.IDTicket > 0 AndAlso dlg.FileRichiesto Then

                Dim testoFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Assistenza, "domanda.txt")
                'scrivo il file con il testo
                If IO.File.Exists(testoFile) Then
                    ' Any earlier question file is deleted first, so the text written next is the
                    ' only content of the file.
                    IO.File.Delete(testoFile)
                End If
                IO.File.WriteAllText(testoFile, dlg.TestoCompleto)
                ' A screenshot of this form is taken before the archive is built, so the archive
                ' can include it together with the question file and the current project file.
                Strumenti.Supporto.FotografaSchermo(Me.Handle, "SOLARE", True, "")

                'carico sul ticket
                'e faccio l'upload
                Dim CrtlFile As String = Strumenti.Supporto.CreaFileZIPPerAssistenza(pNomeFileCorrente, True, True, dlg.IDTicket, True, Nothing)

            End If
        End If
        ' The dialog is disposed even when it was cancelled, because this line is outside the If
        ' blocks.
        dlg.Dispose()
    End Sub


    Private Sub Help_VideoCORSO(sender As Object, e As EventArgs)
        Strumenti.Supporto.AvviaFilmato(Strumenti.frmFilmato.E_FILMATO.SOLARETERMICO)
    End Sub
    Private Sub help_MostraPannelloADestra(sender As Object, e As EventArgs)
        On Error Resume Next
        ' Width is set before Left, because the panel is placed flush with the right edge: on a
        ' form 1400 wide, Left becomes 870.
        ItemPanelHelp.Width = 530
        ItemPanelHelp.Font = Strumenti.Programma.fontNuovo
        ItemPanelHelp.Left = Me.Width - (ItemPanelHelp.Width)
        ' Each call toggles visibility, so the same button both opens and closes the panel.
        ItemPanelHelp.Visible = Not ItemPanelHelp.Visible
        ItemPanelHelp.BringToFront()
    End Sub

    Private Sub Interfaccia_CreaHelpSelfService()
        ' The flag makes the setup run only once, so the button, its dictionary entry and the
        ' Click handlers are not added a second time.
        If pCreaSelfService Then Exit Sub
        pCreaSelfService = True

        'bottone visibile sulla toobar in alto
        'si trova DOPO Il pulsante home, trovi la ribbonbar chiamata RibbonBar10
        RibbonBar10.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        RibbonBarCartaSolare_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        RibbonBarPannello_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        RibbonBarFabbisogni_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        RibbonBarCalcolo_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right

        ' This button starts with the FAQ value in its Tag. Later BackgroundWorker2 overwrites the
        ' Tag with the number of waiting answers.
        Dim btnH As DevComponents.DotNetBar.ButtonItem = Strumenti.clStrumenti.creaPulsante("", "btnHelp_SelfService_relazione", Archivi.My.Resources.Resources.assistenza2, False, False, String.Empty, RibbonBar10, Nothing, Nothing)
        btnH.Tag = Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ
        btnH.Cursor = Cursors.Hand
        Strumenti.Tooltip.Tooltip_CreaSuper(btnH, "Assistenza tecnica", "Le risposte alle domande più richieste", Nothing)
        AddHandler btnH.Click, AddressOf help_MostraPannelloADestra

        ' The dictionary key is how the other methods in this form find this button, so the string
        ' must match theirs exactly.
        DizioPulsanti.Add("btnHelp_SelfService_relazione", btnH)

        'il pannello appare SOLO mediante apposito SottoMenu
        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)

        'questi riguardano i tasti visibili sotto h
        btnHelp.SubItems.Clear()
        ' The existing btnHelp loses its submenu and opens the same side panel instead.
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

        ' Runs last, because it looks for the dictionary entry added above.
        aggiornaSelfService()
    End Sub
    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(ByVal nome As String, ByVal i As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        'LOGICA DEL CONTROLLO MOSTRATO NEL PANNELLO A DESTRA DA ITEMHELP
        On Error Resume Next
        ' The help control raises four events, and each one is wired to a handler in this form.
        Dim ctrHOTANA As New Archivi.ctrAiuto With {.modulo = "SOLARE"}
        ctrHOTANA.Dock = DockStyle.Fill
        AddHandler ctrHOTANA.apriFAQ, AddressOf Aiuto_FAQ
        AddHandler ctrHOTANA.apriVideo, AddressOf Help_VideoCORSO
        AddHandler ctrHOTANA.apriTicketRapido, AddressOf TicketRapido
        AddHandler ctrHOTANA.apriTicket, AddressOf Help_TicketConFile


        Dim cci As New DevComponents.DotNetBar.ControlContainerItem
        cci.Control = ctrHOTANA
        ' Hosting the control in a ControlContainerItem lets the ItemPanel show it as one of its
        ' items, filling the panel.
        ItemPanelHelp.Items.Add(cci)

    End Sub

    Private Sub Aiuto_FAQ(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim connessoInternet As Boolean = False
        Dim esitoInternet As String = ""
        ' The FAQ page opens in the default browser only when the connectivity check passes.
        ' Otherwise a message is shown.
        If Strumenti.Programma.ConnessoInternet(connessoInternet, esitoInternet) Then
            Process.Start("https://www.supporto.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox("Connessiona ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
        End If
    End Sub
    Private Sub aggiornaSelfService()
        On Error Resume Next

        If Not DizioPulsanti Is Nothing AndAlso DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            ' When the self-service content is flagged as updated, the first button whose key
            ' matches gets a red "New" mark. Exit For stops after that first match.
            If Strumenti.frmFAQnew.SelfServiceAggiornato Then
                For Each voce As KeyValuePair(Of String, DevComponents.DotNetBar.ButtonItem) In DizioPulsanti
                    If voce.Key.ToLower = "btnhelp_selfservice_relazione3" Or voce.Key.ToLower = "btnhelp_selfservice_relazione" Then
                        voce.Value.NotificationMarkText = "New"
                        voce.Value.NotificationMarkColor = Color.Red
                        voce.Value.NotificationMarkSize = 30
                        voce.Value.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.BottomRight
                        Exit For
                    End If
                Next
            End If


        End If

    End Sub

    Private Sub ApplicationButton1_PopupShowing(sender As Object, e As EventArgs) Handles ApplicationButton1.PopupShowing
        On Error Resume Next
        ' Keeps panelEx2 at half the tab panel's width each time the application menu opens.
        panelEx2.Width = superTabControlPanel1.Width / 2
    End Sub

    Private Sub help_SpostaPulsante(dove As DevComponents.DotNetBar.RibbonBar, tagga As Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then Exit Sub
        ' The shared help button is added to a ribbon bar only if it is not already there, so
        ' repeated calls do not add it twice.
        If Not dove.Items.Contains(DizioPulsanti.Item("btnHelp_SelfService_relazione")) Then
            dove.Items.Add(DizioPulsanti.Item("btnHelp_SelfService_relazione"))
        End If
    End Sub


    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next
        Dim connessoInternet As Boolean = False
        Dim esitoInternet As String = ""
        If Strumenti.Programma.ConnessoInternet(connessoInternet, esitoInternet) Then
            'Cerco se ci sono ticket ancora aperti
            If Not Strumenti.Programma.IsProva Then

                Dim wsa As New Strumenti.it.logical.www4.Service1

                Dim usaProxy As Boolean
                Dim indirizzoProxy As String = ""
                Dim portaProxy As String = ""
                Dim nomeUtenteProxy As String = ""
                Dim passwordProxy As String = ""
                esitoInternet = ""
                Dim clientIDprova As String = ""
                ' Loads the user's login and proxy settings, which decide whether the web service
                ' call goes through a proxy.
                Strumenti.Abilitazione.Cloud_CaricaInfoLogin(esitoInternet, clientIDprova, usaProxy, indirizzoProxy, portaProxy, nomeUtenteProxy, passwordProxy, "")
                If usaProxy Then
                    Dim pr As New System.Net.WebProxy(indirizzoProxy)
                    ' With no user name, the proxy uses the default Windows credentials. Otherwise
                    ' it uses the stored user name and password.
                    If String.IsNullOrEmpty(nomeUtenteProxy) Then
                        pr.UseDefaultCredentials = True
                    Else
                        pr.Credentials = New System.Net.NetworkCredential(nomeUtenteProxy, passwordProxy)
                    End If
                    wsa.Proxy = pr
                End If
                ' The count of waiting answers is stored in the button's Tag, because the
                ' completion handler reads it from there on the UI thread.
                DizioPulsanti("btnHelp_SelfService_relazione").Tag = wsa.getTicketAnswerWaitingPerPacchetto(Strumenti.Abilitazione.CodiceClienteStrong, "TERMOLOG")
            End If

        End If
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then
            Dim btn As DevComponents.DotNetBar.ButtonItem = DizioPulsanti("btnHelp_SelfService_relazione")
            ' The Tag is converted to Integer. A positive count is shown as a red mark, for
            ' example 3 shows "3", and zero or less clears the mark text.
            Dim numr As Integer = btn.Tag
            If numr > 0 Then
                btn.NotificationMarkText = String.Format("{0}", numr.ToString)
                btn.NotificationMarkColor = Color.Red
                btn.NotificationMarkSize = 30
                btn.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.BottomRight
            Else
                btn.NotificationMarkText = ""
                btn.Text = ""
            End If
            'cerco anche la ribbon bar speciale
            If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazioneTicket") Then
                Dim btnSpeciale As DevComponents.DotNetBar.ButtonItem = DizioPulsanti("btnHelp_SelfService_relazioneTicket")
                ' The second button, if present, copies the same mark text and color but with a
                ' smaller size of 20.
                btnSpeciale.NotificationMarkText = btn.NotificationMarkText
                btnSpeciale.NotificationMarkColor = btn.NotificationMarkColor
                btnSpeciale.NotificationMarkSize = 20
                btnSpeciale.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.BottomRight
            End If

        End If
        ' The timer starts again only after a poll finishes, so polls never overlap and the next
        ' one is counted from the end of this one.
        TimerTicketRapidi.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimerTicketRapidi.Tick
        On Error Resume Next
        ' Counts ticks up to cMinutiUpdateTicketRapidi. With a limit of 5, ticks 1 to 5 raise the
        ' counter to 5 and the sixth tick starts a poll, so a poll comes every limit + 1 ticks.
        If pMinutiPerTicketRapidi >= cMinutiUpdateTicketRapidi Then
            pMinutiPerTicketRapidi = 0
            ' The timer is stopped before the worker starts, and BackgroundWorker2's completion
            ' handler starts it again.
            TimerTicketRapidi.Stop()
            BackgroundWorker2.RunWorkerAsync()
        Else
            pMinutiPerTicketRapidi += 1
        End If
    End Sub
    Private Sub TicketRapido(sender As Object, e As EventArgs)
        On Error Resume Next

        'vedo se sono connesso
        If Strumenti.Programma.IsProva Then
            MsgBox("Funzione non disponibile nella prova", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        Dim connessoInternet As Boolean = False
        Dim esitoInternet As String = ""
        If Not Strumenti.Programma.ConnessoInternet(connessoInternet, esitoInternet) Then
            MsgBox("Connessione ad internet mancante", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        If Strumenti.Abilitazione.CodiceClienteStrong = 0 Then
            MsgBox("Non riesco a leggere il tuo codice cliente. Chiudi TERMOLOG e riavvialo", MsgBoxStyle.Information, Strumenti.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        ' Stopping the timer keeps it from starting a second poll while the quick requests run.
        TimerTicketRapidi.Stop()

        Strumenti.Supporto.TicketRapidi()

        ' After the quick requests, an immediate poll refreshes the mark counts, and its
        ' completion handler restarts the timer.
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    Private Sub superTabControl1_SelectedTabChanged(sender As Object, e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles superTabControl1.SelectedTabChanged

    End Sub
End Class
End Namespace
