Imports System.Drawing
Imports System.IO
Imports TERMOLOG.Archivi
Imports Syncfusion.GridHelperClasses.Windows

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents DizioPulsanti As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)

    Private Sub Interfaccia_CreaHelpSelfService_SottoMenu2(nome As String, i As TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        ' Each call adds one more help control to ItemPanelHelp. It is called only from the
        ' once-only build, so the panel holds a single instance.
        Dim tmp As New TERMOLOG.Archivi.ctrAiuto
        tmp.modulo = modulo()
        tmp.Dock = DockStyle.Fill
        AddHandler tmp.apriFAQ, AddressOf Aiuto_SelfService2
        AddHandler tmp.apriVideo, AddressOf AvviaVideoCORSO
        AddHandler tmp.apriTicketRapido, AddressOf btnTicketRapido_Click
        AddHandler tmp.apriTicket, AddressOf btnHelp_UpLoad_Click
        ' The Windows Forms control is wrapped in a ControlContainerItem because ItemPanel holds
        ' DotNetBar items, not controls.
        Dim b As DevComponents.DotNetBar.ControlContainerItem = New DevComponents.DotNetBar.ControlContainerItem
        b.Control = tmp
        Me.ItemPanelHelp.Items.Add(b)


#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub help_MostraPannelloADestra(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next
        ' Width must be set before Left, because Left is computed from it. This keeps the panel
        ' flush with the form's right edge.
        Me.ItemPanelHelp.Width = 530
        Me.ItemPanelHelp.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        Me.ItemPanelHelp.Left = Me.Width - Me.ItemPanelHelp.Width
        ' The height fills the gap between the bottom of PanelWizard_Top and the top of the status
        ' strip. For example, with the wizard panel at Top 0, Height 150 and the status strip at
        ' Top 800, the height is 650.
        Me.ItemPanelHelp.Height = Me.StatusStrip1.Top - (Me.PanelWizard_Top.Top + Me.PanelWizard_Top.Height)
        ' Each call flips visibility, so the same handler both opens and closes the panel. The
        ' button's Checked state below is synced to the result.
        Me.ItemPanelHelp.Visible = Not Me.ItemPanelHelp.Visible
        Me.ItemPanelHelp.BringToFront()

        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then DizioPulsanti.Item("btnHelp_SelfService_relazione").Checked = Me.ItemPanelHelp.Visible


#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub help_NascondiPannelloADestra()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        Me.ItemPanelHelp.Visible = False
        If DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then DizioPulsanti.Item("btnHelp_SelfService_relazione").Checked = False
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub Interfaccia_CreaHelpSelfService()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        ' This guard makes the build run only once. A second run would call DizioPulsanti.Add with
        ' keys that already exist, which throws, and would attach help_MostraPannelloADestra to
        ' btnHelp.Click a second time, so one click would toggle the panel twice.
        If pCreaSelfService Then Exit Sub
        pCreaSelfService = True

        Me.RibbonBarRelazione_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarZone_Last2.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarStrutture_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarInvolucro_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarClimaInvernale_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarConfronta_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarVerifiche_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarCAM_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarCalcolo_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBarStampa_Last.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        ' The Right alignment set above on each last ribbon bar is what places this button at the
        ' right end of RibbonBarRelazione_Last.
        Dim b As DevComponents.DotNetBar.ButtonItem = creaPulsante("", "btnHelp_SelfService_relazione", My.Resources.Resources.assistenza2, False, False, String.Empty, RibbonBarRelazione_Last, -1)
        b.Tag = TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO.RELAZIONE
        Tooltip_CreaSuper(b, "Assistenza tecnica", "Le risposte alle domande più richieste")
        AddHandler b.Click, AddressOf help_MostraPannelloADestra
        DizioPulsanti.Add("btnHelp_SelfService_relazione", b)

        ' The expired-subscription button is added only when all three hold: the subscription is
        ' expired, the customer code is above zero, and the expiry date's year is after 1999.
        If TERMOLOG.Strumenti.Abilitazione.Abbonamento_Scaduto(TERMOLOG.Strumenti.Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG) Then
            If TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong > 0 Then
                If TERMOLOG.Strumenti.Abilitazione.Abbonamento_GetDataExp(TERMOLOG.Strumenti.Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG).Year > 1999 Then
                    ' non ancora pagato
                    b = creaPulsante("", "btnHelp_SelfService_relazione_cfp", My.Resources.Resources.abbonamento, False, False, String.Empty, RibbonBarRelazione_Last, -1)
                    b.Tag = TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO.RELAZIONE
                    b.FontBold = True
                    b.HotFontBold = True
                    b.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right

                    Tooltip_CreaSuper(b, "ABBONAMENTO", "Il tuo abbonamento risulta scaduto")
                    ' A lambda handler cannot be detached later with RemoveHandler, because a new
                    ' lambda is a different delegate. This wiring stays for the life of the
                    ' button.
                    AddHandler b.Click, Sub() Aiuto_AbbonamentosCADUTO()
                    DizioPulsanti.Add("btnHelp_SelfService_relazione_cfp", b)
                End If
            End If

        End If

        Interfaccia_CreaHelpSelfService_SottoMenu2("btnHelp_SelfService_relazione", TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO.RELAZIONE)
        ' btnHelp loses any submenu entries and instead toggles the same right-hand panel as the
        ' ribbon button.
        Me.btnHelp.SubItems.Clear()
        AddHandler btnHelp.Click, AddressOf help_MostraPannelloADestra

        ' This runs after the buttons are in the dictionary, since it looks them up by key.
        aggiornaSelfService()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub Aiuto_CFP()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next

        TERMOLOG.Strumenti.Programma.OffertaCFP()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub Aiuto_AbbonamentosCADUTO()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next

        TERMOLOG.Strumenti.Programma.OffertaAbbonamento()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub Aiuto_Affiancamento()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next

        TERMOLOG.Strumenti.Programma.OffertaAffiancamento()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub Aiuto_FAQ(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next
        Dim CapReport As Boolean = False
        Dim PathFoglio As String = ""
        ' The browser is launched only after the connection check. Otherwise a notice is shown and
        ' nothing opens.
        If Strumenti.Programma.ConnessoInternet(CapReport, PathFoglio) Then
            ' On .NET Framework, Process.Start with a URL opens it in the default browser.
            System.Diagnostics.Process.Start("https://www.supporto.example/servizio-di-assistenza-tecnica/termolog/faq")
        Else
            MsgBox(My.Resources.Resources.Connessiona_ad_internet_mancan, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub Aiuto_SelfServiceWebinar(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next
        Dim CapReport As Boolean = False
        Dim PathFoglio As String = ""
        If Strumenti.Programma.ConnessoInternet(CapReport, PathFoglio) Then
            System.Diagnostics.Process.Start("https://www.supporto.example/termolog/webinar")
        Else
            MsgBox(My.Resources.Resources.Connessiona_ad_internet_mancan, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If

#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub Aiuto_SelfServiceCorsi(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next
        Dim CapReport As Boolean = False
        Dim PathFoglio As String = ""
        If Strumenti.Programma.ConnessoInternet(CapReport, PathFoglio) Then
            System.Diagnostics.Process.Start("https://www.supporto.example/servizio-di-assistenza-tecnica/termolog/corsi")
        Else
            MsgBox(My.Resources.Resources.Connessiona_ad_internet_mancan, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If

#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub Aiuto_SelfService(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next

        ' If sender is not a ButtonItem, CType throws. Resume Next then skips only this line and
        ' the window still opens.
        CType(sender, DevComponents.DotNetBar.ButtonItem).NotificationMarkText = ""

        ' Any FAQ window already open is closed first, so at most one is open at a time.
        If frmHelpSelfService IsNot Nothing Then
            frmHelpSelfService.Close() : frmHelpSelfService = Nothing
        End If
        frmHelpSelfService = New Strumenti.frmFAQnew
        frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI
        ' SoloBonusFiscali is tested before SoloCERTIFICAZIONE, so when both are set the quick
        ' ecobonus module wins. With neither set, TERMOLOG_PLUS is used.
        If ClGlobal.prog.SoloBonusFiscali Then
            'quicorrente
            frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_RAPIDO_ecobonus
        ElseIf ClGlobal.prog.SoloCERTIFICAZIONE Then
            'quicorrente certificazione 
            If ClGlobal.prog.SuperBonus Then
                frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI_SUPERBONUS
            Else

                frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI
            End If

        Else
            'quicorrente relazione

            frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_PLUS
        End If

        ' SuperBonus is on if either the global flag or the home-page checkbox is set.
        frmHelpSelfService.SuperBonus = ClGlobal.prog.SuperBonus OrElse ctrHOME_datiGenerali1.chkSuperBonus.Checked
        ' This is read late-bound from the sender's Tag. For the ribbon button that is RELAZIONE,
        ' set when the button was built.
        frmHelpSelfService.CosaEspongo = sender.tag

        frmHelpSelfService.New_Load()
        ' Setting Owner keeps the FAQ window above the main form, and it is minimized and closed
        ' with it.
        frmHelpSelfService.Owner = Me
        frmHelpSelfService.Show()
        frmHelpSelfService.BringToFront()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    ''' <summary>
    ''' Unlike Aiuto_SelfService, there is no error handler here. ctrHOME_datiGenerali1 must already
    ''' exist, or the SuperBonus line throws.
    ''' </summary>
    Private Sub Aiuto_SelfService2(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
        If frmHelpSelfService IsNot Nothing Then
            frmHelpSelfService.Close() : frmHelpSelfService = Nothing
        End If
        frmHelpSelfService = New Strumenti.frmFAQnew
        frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI
        If ClGlobal.prog.SoloBonusFiscali Then
            'quicorrente
            frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_RAPIDO_ecobonus
        ElseIf ClGlobal.prog.SoloCERTIFICAZIONE Then
            'quicorrente certificazione 
            If ClGlobal.prog.SuperBonus Then
                frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI_SUPERBONUS
            Else

                frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_CORSI
            End If

        Else
            'quicorrente relazione

            frmHelpSelfService.Modulo = TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_PLUS
        End If

        frmHelpSelfService.SuperBonus = ClGlobal.prog.SuperBonus OrElse ctrHOME_datiGenerali1.chkSuperBonus.Checked

        ' The section shown follows the current tab. The comparison tab maps to DISPERSIONI. On
        ' any other tab CosaEspongo is not assigned here.
        Select Case True
            Case TABAttuale Is newTabRelazione
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.RELAZIONE
            Case TABAttuale Is newTabZone
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_zone
            Case TABAttuale Is newTabStrutture
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_strutture
            Case TABAttuale Is newTabInvolucro
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_involucro
            Case TABAttuale Is NewTABImpianti
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_centrali
            Case TABAttuale Is newTabVerifiche
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_verifiche
            Case TABAttuale Is newTabCalcolo
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_calcolo
            Case TABAttuale Is newTABConfronta
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_confronta
            Case TABAttuale Is NewTABStampa
                frmHelpSelfService.CosaEspongo = Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_stampa
            Case Else
        End Select


        frmHelpSelfService.New_Load()
        frmHelpSelfService.Owner = Me
        frmHelpSelfService.Show()
        frmHelpSelfService.BringToFront()
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub


    Private Sub aggiornaSelfService()
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next

        ' Exits quietly if the dictionary is not created or the marker key is absent, so calling
        ' this early is harmless.
        If DizioPulsanti Is Nothing Then Exit Sub
        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione2") Then Exit Sub

        If Strumenti.frmFAQnew.SelfServiceAggiornato() Then
            For Each coppia As KeyValuePair(Of String, DevComponents.DotNetBar.ButtonItem) In DizioPulsanti
                ' Keys are compared in lower case, so these names match in any casing. The Exit
                ' Sub below stops at the first match, so at most one button gets the "New" mark
                ' even if both keys are present.
                If coppia.Key.ToLower = "btnhelp_selfservice_relazione3" Or coppia.Key.ToLower = "btnhelp_selfservice_relazione" Then
                    coppia.Value.NotificationMarkText = "New"
                    coppia.Value.NotificationMarkColor = Color.Red
                    coppia.Value.NotificationMarkSize = 30
                    coppia.Value.NotificationMarkPosition = DevComponents.DotNetBar.eNotificationMarkPosition.BottomLeft

                    Exit Sub
                End If
            Next
        End If
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub Snap_Prepara(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        ' Every Item lookup throws KeyNotFoundException when that button is not in the dictionary.
        ' Resume Next skips only that line and the rest still sync. The step is shown with three
        ' decimals, e.g. GridX 0.5 shows as 0.500.
        On Error Resume Next

        'righelli griglia guide ortogonale magnetico snap dxf oggetti

        DizioPulsanti.Item("btnInvolucro_grid_step").Text = String.Format("Passo della griglia ({0} x {1}) m", ClGlobal.edificio.GridX.ToString("N3"), ClGlobal.edificio.GridY.ToString("N3"))
        DizioPulsanti.Item("btnInvolucro_grid").Checked = ClGlobal.edificio.GridSHOW
        DizioPulsanti.Item("btnInvolucro_righelli").Checked = ClGlobal.edificio.RighelliON
        DizioPulsanti.Item("btnInvolucro_snap_grid").Checked = ClGlobal.edificio.SnapGriglia
        DizioPulsanti.Item("btnInvolucro_snap_oggetti").Checked = ClGlobal.edificio.SnapOGGETTI
        DizioPulsanti.Item("btnInvolucro_snap_magnetico").Checked = ClGlobal.edificio.SnapMagnete
        DizioPulsanti.Item("btnInvolucro_snap_vicino").Checked = ClGlobal.edificio.SnapVICINO
        DizioPulsanti.Item("btnInvolucro_snap_dxf").Checked = ClGlobal.edificio.SnapDXF
        DizioPulsanti.Item("btnInvolucro_snap_ortho").Checked = ClGlobal.edificio.SnapORTHO
        DizioPulsanti.Item("btnInvolucro_snap_guide").Checked = ClGlobal.edificio.SnapGUIDE
        DizioPulsanti.Item("btnInvolucro_snap_x").Checked = ClGlobal.edificio.SnapORTHO_X
        DizioPulsanti.Item("btnInvolucro_snap_y").Checked = ClGlobal.edificio.SnapORTHO_Y


#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub

    Private Sub Snap_PassoGriglia(sender As Object, e As System.EventArgs)
        CtrDispersioni1.Ig1.Stage_ImpostaGriglia()
    End Sub

    ''' <summary>
    ''' Rulers and grid visibility are drawn, so they trigger a redraw with Aggiorna(False). The
    ''' snap toggles below only flip their flag.
    ''' </summary>
    Private Sub Snap_Righelli(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.RighelliON = Not ClGlobal.edificio.RighelliON
        CtrDispersioni1.Ig1.Aggiorna(False)
    End Sub

    Private Sub Snap_AccendiGriglia(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.GridSHOW = Not ClGlobal.edificio.GridSHOW
        CtrDispersioni1.Ig1.Aggiorna(False)


    End Sub
    'btnInvolucro_snap_guide
    Private Sub Snap_Guide(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapGUIDE = Not ClGlobal.edificio.SnapGUIDE

    End Sub

    Private Sub Snap_Griglia(sender As Object, e As System.EventArgs)
        ' Both flags are flipped together rather than set to one value. They stay in step only
        ' while they start equal; if they ever differ, every click keeps them opposite.
        ClGlobal.edificio.GridON = Not ClGlobal.edificio.GridON
        ClGlobal.edificio.SnapGriglia = Not ClGlobal.edificio.SnapGriglia
    End Sub

    Private Sub Snap_Oggetto(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapOGGETTI = Not ClGlobal.edificio.SnapOGGETTI

    End Sub

    Private Sub Snap_Magnete2(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapMagnete = Not ClGlobal.edificio.SnapMagnete

    End Sub

    Private Sub Snap_DXF(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapDXF = Not ClGlobal.edificio.SnapDXF

    End Sub

    Private Sub Snap_Ortho(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapORTHO = Not ClGlobal.edificio.SnapORTHO

    End Sub

    Private Sub Snap_Vicino(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapVICINO = Not ClGlobal.edificio.SnapVICINO

    End Sub
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    Private Sub butStampe_SchemiIdraulici_Click(sender As Object, e As EventArgs) Handles butStampe_SchemiIdraulici.Click
        Stampa_SchemiIdraulici()

    End Sub

    Private Sub Stampa_SchemiIdraulici()

        Dim FRM As New frmSchemi
        ' The schematics window is modal, so the main form is blocked until it is closed.
        FRM.ShowDialog()
        FRM.Dispose()

    End Sub
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    Private Sub Snap_x(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapORTHO_X = Not ClGlobal.edificio.SnapORTHO_X

    End Sub

    Private Sub Snap_y(sender As Object, e As System.EventArgs)
        ClGlobal.edificio.SnapORTHO_Y = Not ClGlobal.edificio.SnapORTHO_Y

    End Sub

    Private Sub Snap_Opzioni(sender As Object, e As System.EventArgs)
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

        On Error Resume Next
        Dim FRM As IG.frmOpzioniSnaps
        FRM = New TERMOLOG.IG.frmOpzioniSnaps
        ' The dialog starts on the snap currently active in the editor.
        FRM.ModoCorrente = CtrDispersioni1.Ig1.Snap_GetId
        ' Cancel leaves the snap settings untouched. Any other result replaces GliSnaps with a new
        ' Snapss(True), reselects the snap from the mode, and then resyncs the toolbar check
        ' states last, so they reflect the final flags.
        Select Case FRM.ShowDialog
            Case DialogResult.Cancel
            Case Else
                ClGlobal.edificio.GliSnaps = New TERMOLOG.Archivi.Snapss(True)
                CtrDispersioni1.Ig1.Snap_SelezionaInBaseAlModo()
                Snap_Prepara(Nothing, New EventArgs)
        End Select

#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    End Sub
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
    Private Sub butStampe_Schedulog_Click(sender As Object, e As EventArgs) Handles butStampe_Schedulog.Click

        Dim FRM As New gestioneFileSchedulog
        FRM.ApriWizard()

    End Sub
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Enable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.
#Disable Warning BC42105 ' Alcune vie di esecuzione non restituiscono un valore.

    Private Sub butStampe_Acustilog_Click(sender As Object, e As EventArgs) Handles butStampe_Acustilog.Click
        ' If any step below throws, Resume Next skips it. A failed export leaves PathFileRelazione
        ' at String.Empty, so the check before opening stops there instead of passing a bad path.
        On Error Resume Next
        Dim FRM As New gestioneFileAcustilog
        Dim PathFileRelazione As String = String.Empty
        ' On the comparison tab, the comparison control is created and loaded on first use, before
        ' the project is exported.
        If newTABConfronta.Visible Then
            If IsNothing(Me.ctrConfronta1) Then
                Controlli_Istanzia_CONFRONTA("")
                Me.ctrConfronta1.New_Load()
            End If
            PathFileRelazione = IO_EsportaInterventoPerProgetto(True, False)

        Else
            ' Without the Acustilog module nothing is saved. Otherwise the report is saved and
            ' compressed first, so the file at PathRelXCorrente is current.
            If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Acustica, False) Then Exit Sub
            IO_SalvaEComprimi_Relazione(False, False)
            ' If the saved file is still missing after that save, the user is told to save the
            ' report and nothing is opened.
            If Not System.IO.File.Exists(Strumenti.Programma.PathRelXCorrente) Then
                MsgBox("E' necessario salvare la relazione per importarla nel software 'Acustilog'", MsgBoxStyle.Information, "TERMOLOG")
                Exit Sub
            End If
            PathFileRelazione = Strumenti.Programma.PathRelXCorrente
        End If
        If String.IsNullOrEmpty(PathFileRelazione) Then Exit Sub
        FRM.ApriRelazioneInAcustilog(PathFileRelazione)
    End Sub


End Class
