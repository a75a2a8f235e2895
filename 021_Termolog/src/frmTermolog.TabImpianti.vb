' Code-behind for the Impianti ribbon tab of frmTermolog: it switches the visible ribbon bars and
' home controls when the plant tab changes, and asks the current tab's control to save before the
' tab can be left. TabControlImpianti_SelectedIndexChanging runs first and may cancel the change;
' TabControlImpianti_SelectedIndexChanged then hides every tab-specific bar, shows the ones for
' the new tab and lays them out left to right. Handlers raised by the ctrSISchema diagram read an
' id string from the sender, whose prefix before the first "|" chooses between deleting an element
' and jumping to its tab. Both tab handlers return at once while TabControlImpianti.Tag is "A".
' Other members open dialogs, fetch an online link, and keep the schema service buttons in step
' with the schema combo box.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProgetto
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports VB = Microsoft.VisualBasic
Imports TERMOLOG.Strumenti.lg_language

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Puts the shared help button from DizioPulsanti into the given ribbon bar. It does nothing if
    ''' the button was never registered or the bar already holds it. Help_SincronizzaTagsPulsanti
    ''' runs only when the button is actually added.
    ''' </summary>
    Private Sub help_SpostaPulsante(ByVal dove As RibbonBar, ByVal tagga As TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO)
        On Error Resume Next
        If Not DizioPulsanti.ContainsKey("btnHelp_SelfService_relazione") Then Return
        If dove.Items.Contains(DizioPulsanti("btnHelp_SelfService_relazione")) Then
        Else
            dove.Items.Add(DizioPulsanti("btnHelp_SelfService_relazione"))
            Help_SincronizzaTagsPulsanti(tagga)
        End If
    End Sub


    ''' <summary>
    ''' Refreshes the check mark of the automatic-overhang item from pEdificio each time the
    ''' drop-down opens, so the menu reflects the building even if the flag changed elsewhere.
    ''' </summary>
    Private Sub btnInvolucro_Disegno_Ostacolo_PopupShowing(sender As System.Object, e As System.EventArgs) Handles btnInvolucro_Disegno_Ostacolo.PopupShowing
        On Error Resume Next

        Dim tSelect As ButtonItem
        For i As Integer = 0 To Me.btnInvolucro_Disegno_Ostacolo.SubItems.Count - 1
            tSelect = Me.btnInvolucro_Disegno_Ostacolo.SubItems(i)
            If tSelect.Name = "btnInvolucro_AggettiAuto" Then
                ' Tag is "A" only while Checked is assigned and is cleared right after.
                ' TabControlImpianti's handlers in this file use the same "A" marker as a signal
                ' to return early.
                tSelect.Tag = "A"
                tSelect.Checked = pEdificio.AggettiAutomatici_CopertureAggettanti
                tSelect.Tag = ""
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Shows the CILAS wizard modally; nothing is read back from it afterwards.
    ''' </summary>
    Private Sub CILAS_Esporta()
        On Error Resume Next

        Dim frmExInput As New frmCILAS_Wizard
        frmExInput.ShowDialog()

    End Sub

    ''' <summary>
    ''' Downloads a small text file that holds a link and opens that link in the default handler.
    ''' Holding Ctrl when this is called skips the whole action.
    ''' </summary>
    Private Sub avviaTSEcobonus()
        On Error Resume Next
        If (Control.ModifierKeys = Keys.Control) Then Exit Sub

        Dim pathtemp As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, "urlts.txt")
        ' An old copy is deleted first, so the Exists check after the download only succeeds if
        ' this download actually wrote the file.
        If IO.File.Exists(pathtemp) Then IO.File.Delete(pathtemp)
        My.Computer.Network.DownloadFile("https://help.vendor.example/help/epix15/link_ecobonus.txt",
                                         pathtemp)
        If IO.File.Exists(pathtemp) Then
            Dim url As String = IO.File.ReadAllText(pathtemp)
            Dim uriLink As Uri = Nothing
            ' The link is opened only if its trimmed text parses as an absolute URI with scheme
            ' http or https. Empty or malformed content is ignored, and the temp file is still
            ' deleted.
            If url <> "" AndAlso Uri.TryCreate(url.Trim(), UriKind.Absolute, uriLink) AndAlso
               (uriLink.Scheme = Uri.UriSchemeHttp OrElse uriLink.Scheme = Uri.UriSchemeHttps) Then Process.Start(url)
            IO.File.Delete(pathtemp)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the ribbon and the content area for the newly selected plant tab. Layout is
    ''' suspended while every tab-specific bar is hidden and the needed ones are shown again, and it
    ''' resumes once at the end. Because of On Error Resume Next, a failing step is skipped and the
    ''' remaining steps still run.
    ''' </summary>
    Private Sub TabControlImpianti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControlImpianti.SelectedIndexChanged
        On Error Resume Next
        If TabControlImpianti.Tag = "A" Then Exit Sub

        Me.RibbonPanelImpianti.SuspendLayout()
        RibbonBarClimaInvernale_SI_H.Visible = False
        RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True
        RibbonBarClimaEstivo_Strumenti.Visible = False
        RibbonBarACS_SI_W.Visible = False
        RibbonBarLT_Illuminazione.Visible = False
        RibbonBarLT_Trasporto.Visible = False
        RibbonBarLT_Bacs.Visible = False
        RibbonBarCentrali_Centrali.Visible = False
        RibbonBarCentrali_PrimarioRISC.Visible = False
        RibbonBarCentrali_Accumulo.Visible = False
        RibbonBarCentrali_Pannelli.Visible = False
        RibbonBarCentrali_UTA.Visible = False
        RibbonBarSchemaImpianto.Visible = False
        Me.help_NascondiPannelloADestra()

        ' The help button is moved into RibbonBarClimaInvernale_Last on every tab change, so it
        ' always sits in the last bar of this panel.
        Me.help_SpostaPulsante(RibbonBarClimaInvernale_Last, 4)

        Select Case True

            ' The H, W and C tabs follow the same pattern: lock the zone grid, initialise it with
            ' this form, load it, then select its first entry in plant mode. After that the same
            ' two bars are placed side by side, with RibbonBarClimaInvernale_Last after them.
            Case TabControlImpianti.SelectedTab Is TabH
                ' btnClimaH_Comprimi is shared by the H, W and C tabs. Each tab copies its own
                ' compressed flag from progettoCorrente into the button.
                btnClimaH_Comprimi.Checked = progettoCorrente.SistemiH_Compressi
                Me.CtrHOME_ImpiantoH.Visible = True

                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.VaiInLock()
                Me.CtrHOME_ImpiantoH.Visible = True
                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.init(Me)
                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Carica_Griglia(False)
                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Visible = True
                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Seleziona_Primo(ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_IMPIANTO)


                RibbonBarClimaInvernale_SI_H.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
                ' Bars are chained by Left = previous Left + previous Width. For example, if
                ' ImpostazioniImpianto is 120 wide, SI_H starts at 120; if SI_H is 200 wide, Last
                ' starts at 320.
                RibbonBarClimaInvernale_SI_H.Left =
                    RibbonBarClimaInvernale_ImpostazioniImpianto.Left + RibbonBarClimaInvernale_ImpostazioniImpianto.Width
                RibbonBarClimaInvernale_Last.Left = RibbonBarClimaInvernale_SI_H.Left + RibbonBarClimaInvernale_SI_H.Width

            Case TabControlImpianti.SelectedTab Is TabW
                Controlli_Istanzia_ACS()
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.VaiInLock(True, False)
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.init(Me)

                CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(False)
                CtrHOME_ACS1.Visible = True
                Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Seleziona_Primo(ctrLeZone_Servizio_W.E_COSA_STO_FACENDO.E_IMPIANTO)


                btnClimaH_Comprimi.Checked = progettoCorrente.SistemiW_Compressi
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.Visible = True


                RibbonBarClimaInvernale_SI_H.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
                RibbonBarClimaInvernale_SI_H.Left =
                    RibbonBarClimaInvernale_ImpostazioniImpianto.Left + RibbonBarClimaInvernale_ImpostazioniImpianto.Width
                RibbonBarClimaInvernale_Last.Left = RibbonBarClimaInvernale_SI_H.Left + RibbonBarClimaInvernale_SI_H.Width

            Case TabControlImpianti.SelectedTab Is TabC
                Controlli_Istanzia_IMPIANTO_C()

                CtrHOME_ImpiantoC1.CtrLeZone1.VaiInLock(True, False)
                Me.CtrHOME_ImpiantoC1.Visible = True
                Me.CtrHOME_ImpiantoC1.CtrLeZone1.init(Me)
                Me.CtrHOME_ImpiantoC1.CtrLeZone1.Carica_Griglia(False)
                Me.CtrHOME_ImpiantoC1.CtrLeZone1.Visible = True
                CtrHOME_ImpiantoC1.CtrLeZone1.Seleziona_Primo(ctrLeZone_Servizio_C.E_COSA_STO_FACENDO.E_IMPIANTO)

                btnClimaH_Comprimi.Checked = progettoCorrente.SistemiC_Compressi

                RibbonBarClimaInvernale_SI_H.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
                RibbonBarClimaInvernale_SI_H.Left =
                    RibbonBarClimaInvernale_ImpostazioniImpianto.Left + RibbonBarClimaInvernale_ImpostazioniImpianto.Width
                RibbonBarClimaInvernale_Last.Left = RibbonBarClimaInvernale_SI_H.Left + RibbonBarClimaInvernale_SI_H.Width

            Case TabControlImpianti.SelectedTab Is TabLT
                ' Each LT bar is shown only when the matching EdificioNonDotato flag of the
                ' project is False.
                RibbonBarLT_Illuminazione.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
                RibbonBarLT_Trasporto.Visible = Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
                RibbonBarLT_Bacs.Visible = Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS

                ' The positions are computed from the Width of the previous bar whether or not
                ' that bar is visible.
                RibbonBarLT_Illuminazione.Left = 0
                RibbonBarLT_Trasporto.Left = RibbonBarLT_Illuminazione.Left + RibbonBarLT_Illuminazione.Width
                RibbonBarLT_Bacs.Left = RibbonBarLT_Trasporto.Left + RibbonBarLT_Trasporto.Width

                Controlli_Istanzia_Trasporto()
                CtrHOME_Servizio_T1.Visible = True
                CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.VaiInLock()
                CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Carica_Griglia(True)
                CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Seleziona_Primo()


            Case TabControlImpianti.SelectedTab Is TabG

                ' Controlli_Istanzia_CENTRALI is called before CtrHOME_Centrali1 is used, here and
                ' in the schema handlers.
                Controlli_Istanzia_CENTRALI()

                CtrHOME_Centrali1.Visible = True
                CtrHOME_Centrali1.Fast = False

                CtrHOME_Centrali1.CtrLeZone1.VaiInLock(True, False)


                ' Unlike the other tabs, the centrali grid is initialised with the project, the
                ' temp folder, this form and the building.
                CtrHOME_Centrali1.CtrLeZone1.init(progettoCorrente, FolderTemp, Me, Me.pEdificio)
                CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(False)
                CtrHOME_Centrali1.Visible = True
                ' The control's top edge is placed 1 pixel below the ribbon plus the wizard
                ' header. For example, a ribbon 150 high and a header 40 high give y = 191.
                CtrHOME_Centrali1.Location = New Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
                Impianto_Aggiorna_Abilitazione_Pulsanti_Generazione()


                ' Application.DoEvents lets pending paint and layout messages run after
                ' BringToFront and before the grid is made visible.
                CtrHOME_Centrali1.CtrLeZone1.Seleziona_Primo(ctrLeZone_Centrali.E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE)
                CtrHOME_Centrali1.BringToFront()
                Application.DoEvents()
                CtrHOME_Centrali1.CtrLeZone1.Visible = True

                ' The UTA bar is always shown on this tab, but it is disabled when the project is
                ' flagged as having no ventilation plant.
                RibbonBarCentrali_UTA.Enabled = Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
                RibbonBarCentrali_Centrali.Visible = True
                RibbonBarCentrali_PrimarioRISC.Visible = True
                RibbonBarCentrali_Accumulo.Visible = True
                RibbonBarCentrali_Pannelli.Visible = True
                RibbonBarCentrali_UTA.Visible = True
                RibbonBarCentrali_PrimarioRISC.Text = My.Resources.Generatore
                RibbonBarClimaInvernale_ImpostazioniImpianto.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
                RibbonBarCentrali_Centrali.Left = RibbonBarClimaInvernale_ImpostazioniImpianto.Width
                RibbonBarCentrali_PrimarioRISC.Left = RibbonBarCentrali_Centrali.Left + RibbonBarCentrali_Centrali.Width
                RibbonBarCentrali_Accumulo.Left = RibbonBarCentrali_PrimarioRISC.Left + RibbonBarCentrali_PrimarioRISC.Width
                RibbonBarCentrali_Pannelli.Left = RibbonBarCentrali_Accumulo.Left + RibbonBarCentrali_Accumulo.Width
                RibbonBarCentrali_UTA.Left = RibbonBarCentrali_Pannelli.Left + RibbonBarCentrali_Pannelli.Width
                RibbonBarClimaInvernale_Last.Left = RibbonBarCentrali_UTA.Left + RibbonBarCentrali_UTA.Width

            Case TabControlImpianti.SelectedTab Is TabS
                Interfaccia_Schema()
                btnImpiantoSchema_C.Enabled = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
                btnImpiantoSchema_W.Enabled = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
                btnImpiantoSchema_H.Enabled = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
                btnImpiantoSchema_Phv.Enabled = (pEdificio.SolariFotovoltaici.Count > 0)

                ' The schema control is created lazily on the first visit to TabS and reused
                ' afterwards. Only its selected zone and its contents are reset each time.
                If ctrSISchema Is Nothing Then
                    ctrSISchema = New ctrSI_Schema
                    ctrSISchema.CreateControl()
                    ctrSISchema.Dock = DockStyle.Fill
                    TabS.Controls.Add(ctrSISchema)
                End If
                ctrSISchema.IdZonaSelezionata = 0
                ctrSISchema.New_Load()

                RibbonBarSchemaImpianto.Visible = True
                RibbonBarClimaInvernale_ImpostazioniImpianto.Left = 0
                ' The schema bar gets a fixed width of 1000, so RibbonBarClimaInvernale_Last
                ' always starts 1000 pixels after it.
                RibbonBarSchemaImpianto.Left = RibbonBarClimaInvernale_ImpostazioniImpianto.Width
                RibbonBarSchemaImpianto.Width = 1000
                RibbonBarSchemaImpianto.Text = "Schema dell'impianto"
                RibbonBarClimaInvernale_Last.Left = RibbonBarSchemaImpianto.Left + RibbonBarSchemaImpianto.Width
                RibbonBarSchemaImpianto.RecalcLayout()


            Case Else

        End Select

        Me.RibbonPanelImpianti.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Runs before the tab changes. If the control of the tab being left reports Modificato, its
    ''' Registra is called; when Registra returns False, the change is cancelled and
    ''' cambioTABchiamato is set. TabS has nothing to save.
    ''' </summary>
    Private Sub TabControlImpianti_SelectedIndexChanging(sender As System.Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlImpianti.SelectedIndexChanging
        On Error Resume Next
        If TabControlImpianti.Tag = "A" Then Exit Sub

        If TabControlImpianti.SelectedTab Is TabH Then
            If CtrHOME_ImpiantoH.Modificato Then
                If Not CtrHOME_ImpiantoH.Registra() Then
                    cambioTABchiamato = True
                    args.Cancel = True
                    Exit Sub
                End If
            Else
            End If
        ElseIf TabControlImpianti.SelectedTab Is TabC Then
            If CtrHOME_ImpiantoC1.Modificato Then
                If Not CtrHOME_ImpiantoC1.Registra() Then
                    cambioTABchiamato = True
                    args.Cancel = True
                    Exit Sub
                End If
            End If
        ElseIf TabControlImpianti.SelectedTab Is TabW Then
            If CtrHOME_ACS1.Modificato Then
                If Not CtrHOME_ACS1.Registra() Then
                    cambioTABchiamato = True
                    args.Cancel = True
                    Exit Sub
                End If
            End If
        ElseIf TabControlImpianti.SelectedTab Is TabLT Then
            If CtrHOME_Servizio_T1.Modificato Then
                If Not CtrHOME_Servizio_T1.Registra() Then
                    cambioTABchiamato = True
                    args.Cancel = True
                    Exit Sub
                End If
            End If

        ElseIf TabControlImpianti.SelectedTab Is TabG Then

            If CtrHOME_Centrali1.Modificato Then
                If Not CtrHOME_Centrali1.Registra() Then
                    cambioTABchiamato = True
                    args.Cancel = True
                    Exit Sub
                End If
            End If

        ElseIf TabControlImpianti.SelectedTab Is TabS Then

        End If
    End Sub

    Private Sub btnImpianto_OpzioniGenerali_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_OpzioniGenerali.Click
        ' No error trapping here. After the options dialog closes, the centrali grid is redrawn
        ' only if both the home control and its grid exist.
        Dim frm As New frmSI_OpzioniCalcolo
        frm.ShowDialog()
        If Not IsNothing(CtrHOME_Centrali1) Then
            If Not IsNothing(CtrHOME_Centrali1.CtrLeZone1) Then
                CtrHOME_Centrali1.CtrLeZone1.Mostra(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' sender.ToString carries an id such as "C|...", whose first character chooses what is
    ''' deleted. The branches are tested in order, so the two "C|" cases are told apart by field
    ''' count.
    ''' </summary>
    Private Sub ctrS2ISchema_Elimina(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSISchema.Elimina
        On Error Resume Next
        Dim IDC As String = sender.ToString
        ' A "C|" id with fewer than three "|" fields is a central. For example, "C|12" splits into
        ' 2 parts, and EliminaCentrale receives "12", the text after the prefix. Longer "C|" ids
        ' fall through to the last branch.
        If IDC.StartsWith("C|") AndAlso IDC.Split("|").Length < 3 Then
            Controlli_Istanzia_CENTRALI()
            TERMOLOG.Archivi.cl_CollezioneCentraleTermica.EliminaCentrale(IDC.Substring(2), Me.pEdificio, FolderTemp, progettoCorrente)
        ElseIf IDC.StartsWith("P|") Then
            Controlli_Istanzia_CENTRALI()
            ' PannelloElimina acts on the selected element, so the panel must be selected first.
            ' The same applies to the thermal-solar branch.
            CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.SolariFotovoltaici.Find(IDC.Substring(2)))
            CtrHOME_Centrali1.CtrLeZone1.PannelloElimina()
        ElseIf IDC.StartsWith("X|") Then
            Controlli_Istanzia_CENTRALI()
            CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.SolariTermici.Find(IDC.Substring(2)))
            CtrHOME_Centrali1.CtrLeZone1.PannelloElimina()
        ElseIf IDC.StartsWith("H|") Then
            ' Plant ids for H, W and C pass their fifth field to SI_Elimina, so they need at least
            ' five "|" fields. For example, "H|a|b|c|d" passes "d".
            SI_Elimina(IDC.Split("|")(4), E_SINGOLO_SERVIZIO.H)
        ElseIf IDC.StartsWith("W|") Then
            SI_Elimina(IDC.Split("|")(4), E_SINGOLO_SERVIZIO.W)
        ElseIf IDC.StartsWith("C|") Then
            SI_Elimina(IDC.Split("|")(4), E_SINGOLO_SERVIZIO.C)
        End If
    End Sub

    ''' <summary>
    ''' Navigates from a schema element to the tab that edits it and selects it there. Ids starting
    ''' with C, P or X go to TabG; U goes to the zones tab; any other prefix does nothing.
    ''' </summary>
    Private Sub ctrS2ISchema_VaiA(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSISchema.VaiA
        On Error Resume Next
        Dim IDC As String = sender.ToString
        If IDC.StartsWith("C|") Then
            ' Setting SelectedTab runs the changing and changed handlers, which can refuse the
            ' switch or reload the grid. DoEvents lets pending messages from the switch be handled
            ' before selecting.
            TabControlImpianti.SelectedTab = TabG
            Application.DoEvents()
            CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.CentraliTermiche.Find(IDC.Substring(2)))
        ElseIf IDC.StartsWith("P|") Then
            TabControlImpianti.SelectedTab = TabG
            Application.DoEvents()
            CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.SolariFotovoltaici.Find(IDC.Substring(2)))
        ElseIf IDC.StartsWith("X|") Then
            TabControlImpianti.SelectedTab = TabG
            Application.DoEvents()
            CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.SolariTermici.Find(IDC.Substring(2)))
        ElseIf IDC.StartsWith("U|") Then
            Me.newTabZone.RaiseClick()
            Application.DoEvents()
            CtrHOME_Zone1.CtrLeZone1.Seleziona_Elemento(Me.pEdificio.UnitàImmobiliari.Find(IDC.Substring(2)))
        End If
    End Sub

    ''' <summary>
    ''' Opens the new-plant dialog with the zone and unit lists taken from the schema. On OK, the H
    ''' grid is refreshed, and the schema is refreshed only when TabS is the current tab. The Using
    ''' block disposes the dialog in every case.
    ''' </summary>
    Private Sub ctrSISchema_AggiungiCentrale() Handles ctrSISchema.AggiungiCentrale
        On Error Resume Next

        Using fNew As New frmSI_NuovoConGeneratore
            fNew.listaZone = ctrSISchema.listaZone
            fNew.listaUI = ctrSISchema.listaUI
            If fNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(False, True)
                If TabControlImpianti.SelectedTab Is TabS Then ctrSISchema.Aggiorna()
                If fNew.hoNuovoSIAnalitico Then
                End If
            Else
            End If
        End Using
    End Sub


    ''' <summary>
    ''' The print, refresh and add-plant handlers call ctrSISchema directly. It exists only after
    ''' TabS has been shown once.
    ''' </summary>
    Private Sub btnImpiantoSchema_Stampa_Click(sender As Object, e As EventArgs)
        ctrSISchema.stampaSuDOC()
    End Sub


    Private Sub btnImpiantoSchema_Aggiorna_Click(sender As Object, e As EventArgs)
        ctrSISchema.Aggiorna()
    End Sub

    Private Sub btnImpiantoSchema_AggiungiImpianto_Click(sender As Object, e As EventArgs)

        ctrSISchema_AggiungiCentrale()
    End Sub

    ''' <summary>
    ''' The four schema service buttons act as one choice: each handler checks its own button,
    ''' unchecks the others and sets cmbServizio to a fixed index (H 0, W 1, C 2, Phv 3).
    ''' </summary>
    Private Sub btnImpiantoSchema_HW_Click(sender As Object, e As EventArgs)
        btnImpiantoSchema_C.Checked = False
        btnImpiantoSchema_H.Checked = True
        btnImpiantoSchema_W.Checked = False
        btnImpiantoSchema_Phv.Checked = False
        ctrSISchema.cmbServizio.SelectedIndex = 0
    End Sub

    Private Sub btnImpiantoSchema_W_Click(sender As Object, e As EventArgs)
        btnImpiantoSchema_C.Checked = False
        btnImpiantoSchema_W.Checked = True
        btnImpiantoSchema_H.Checked = False
        btnImpiantoSchema_Phv.Checked = False
        ctrSISchema.cmbServizio.SelectedIndex = 1
    End Sub

    Private Sub btnImpiantoSchema_C_Click(sender As Object, e As EventArgs)
        btnImpiantoSchema_C.Checked = True
        btnImpiantoSchema_H.Checked = False
        btnImpiantoSchema_W.Checked = False
        btnImpiantoSchema_Phv.Checked = False
        ctrSISchema.cmbServizio.SelectedIndex = 2
    End Sub

    Private Sub btnSIW_Nuovo_Click(sender As Object, e As EventArgs) Handles btnSIW_Nuovo.Click

    End Sub

    Private Sub btnImpiantoSchema_phv_Click(sender As Object, e As EventArgs)
        btnImpiantoSchema_C.Checked = False
        btnImpiantoSchema_H.Checked = False
        btnImpiantoSchema_Phv.Checked = True
        btnImpiantoSchema_W.Checked = False
        ctrSISchema.cmbServizio.SelectedIndex = 3
    End Sub
End Class
