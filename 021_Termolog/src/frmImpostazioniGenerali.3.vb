' Runs a general-settings dialog that copies program options into its controls and writes them
' back. Mostra loads structure codes, number formats, folder paths, cloud and proxy login, 3D,
' print and autosave options from Programma, Formattazione, Abilitazione and My.Settings, then
' picks the starting tab. Registra does the reverse and persists each group through
' OpzioniNew.Salva, Formattazione.SalvaFormattazione and the Programma setters. OK calls Registra
' and then My.Settings.Save. The two connection checks also call Registra first and then hand the
' network work to background workers, whose completion handlers hide the progress bars and report
' the result.
Imports TERMOLOG.Strumenti

Partial Public Class frmImpostazioniGenerali
    Inherits RensaTra.LogicalForm


#Region "Mostra"

    Private Sub Mostra()

        ' Every failing assignment below is skipped and the next one runs, so one bad stored value
        ' leaves only its own control unfilled instead of aborting the whole load.
        On Error Resume Next

        'G E T     I M P O S T A Z I O N I      
        txtStrutture_Serramenti_Codice.Text = Programma.opzioniGenerali.strutture.serramenti_codice
        txtStrutture_Serramenti_Nome.Text = Programma.opzioniGenerali.strutture.serramenti_nome
        txtStrutture_Pareti_Codice.Text = Programma.opzioniGenerali.strutture.pareti_codice
        txtStrutture_Pareti_Nome.Text = Programma.opzioniGenerali.strutture.pareti_nome
        txtStrutture_Pavimenti_Codice.Text = Programma.opzioniGenerali.strutture.pavimenti_codice
        txtStrutture_Pavimenti_nome.Text = Programma.opzioniGenerali.strutture.pavimenti_nome
        txtStrutture_Soffitti_Codice.Text = Programma.opzioniGenerali.strutture.soffitti_codice
        txtStrutture_Soffitti_Nome.Text = Programma.opzioniGenerali.strutture.soffitti_nome
        txtStrutture_Coperture_Codice.Text = Programma.opzioniGenerali.strutture.coperture_codice
        txtStrutture_Coperture_Nome.Text = Programma.opzioniGenerali.strutture.coperture_nome
        txtStrutture_Porte_Codici.Text = Programma.opzioniGenerali.strutture.porte_codice
        txtStrutture_Porte_Nome.Text = Programma.opzioniGenerali.strutture.porte_nome
        txtStrutture_Cassonetti_Codici.Text = Programma.opzioniGenerali.strutture.cassonetti_codice
        txtStrutture_Cassonetti_Nome.Text = Programma.opzioniGenerali.strutture.cassonetti_nome
        txtStrutture_Vetri_Codice.Text = Programma.opzioniGenerali.strutture.vetri_codice
        txtStrutture_vetri_Nome.Text = Programma.opzioniGenerali.strutture.vetri_nome

        chkWizard_L10.Checked = Programma.Get_WizardSimilDOCET

        cmbFormat_Spessore.Text = Formattazione.FormatSpessori
        cmbFormat_R.Text = Formattazione.FormatR
        cmbFormat_U.Text = Formattazione.FormatU
        cmbFormat_Area.Text = Formattazione.FormatArea
        cmbFormat_Volume.Text = Formattazione.FormatVolume
        cmbFormat_L.Text = Formattazione.FormatL
        cmbFormat_Epi.Text = Formattazione.FormatFen
        cmbFormat_Potenza.Text = Formattazione.FormatW
        cmbFormat_Densita.Text = Formattazione.FormatRo
        cmbFormat_CapacitaTermica.Text = Formattazione.FormatCapacita
        cmbUMEner.Text = Formattazione.UMEnergia

        chkImportaAnagrafiche.Checked = Programma.ImportaAnagraficheinDB

        Dim LOGIN_Email As String = String.Empty
        Dim LOGIN_PWD As String = String.Empty
        Dim LOGIN_Proxy As Boolean
        Dim LOGIN_Proxy_INDIRIZZO As String = String.Empty
        Dim LOGIN_Proxy_PORTA As String = String.Empty
        Dim LOGIN_Proxy_USR As String = String.Empty
        Dim LOGIN_Proxy_PWD As String = String.Empty

        ' The locals are passed to be filled by the call; the empty strings and False are what the
        ' controls receive for any value the call leaves untouched.
        Abilitazione.Cloud_CaricaInfoLogin(LOGIN_Email, LOGIN_PWD, LOGIN_Proxy, LOGIN_Proxy_INDIRIZZO, LOGIN_Proxy_PORTA, LOGIN_Proxy_USR, LOGIN_Proxy_PWD, "")
        txtEmail.Text = LOGIN_Email
        txtPwd.Text = LOGIN_PWD
        chkProxy.Checked = LOGIN_Proxy
        txtPorta.Text = LOGIN_Proxy_PORTA
        txtIndProxy.Text = LOGIN_Proxy_INDIRIZZO
        txtUsrProxy.Text = LOGIN_Proxy_USR
        txtPwdProxy.Text = LOGIN_Proxy_PWD

        Dim prova As Integer = 0
        ' Control properties are passed directly, and VB copies ByRef results back into a property
        ' after the call. The licence number comes back in prova.
        Computi.LoginCloud.HelperLogin.LoginGetCredenziali(prova, txtCIC_email.Text, txtCIC_password.Text, chkTeamSystem.Checked, chkRicordaLogin.Checked)
        ' Str adds a leading space for non-negative numbers (5 becomes " 5"); Registra reads it
        ' back with Val, which ignores that space.
        txtCIC_licenza.Text = Str(prova)

        lblPathProgetti.Text = Programma.Folder_Progetti
        lblPathBackup.Text = Programma.Folder_BackupArchivi
        lblPathSincronizzazione.Text = Programma.Folder_Sincronia
        lblPathCompressioneArchivio.Text = Programma.Folder_ZipArchivi
        chkStampa_Thumbs.Checked = False
        chkAbilitaTXT.Checked = Programma.AbilitaSalvataggioTXT
        chkCalcoloRapido.Checked = Programma.AbilitaCalcoloRapido
        chkCENED2_Debug.Checked = Programma.AbilitaDebugCENED2
        chkCENED2_avvioSilente.Checked = Programma.AbilitaAvvioSilente
        chkCENED2_FintoMisto.Checked = My.Settings.AlertFintoMisto
        ' If the stored index is outside the combo's item range, the assignment throws and is
        ' skipped, so the combo keeps its previous selection.
        cmbIG_FinProp.SelectedIndex = Programma.opzioniGenerali.IG.FinestraProprieta

        Dim OpzionePopolazioneIntelligente3D_Direct3D As Boolean
        Dim OpzionePopolazioneIntelligente3D_Accelerazion As Boolean
        Programma.GetOpzioni3D(OpzionePopolazioneIntelligente3D_Direct3D, OpzionePopolazioneIntelligente3D_Accelerazion)
        chk3D_Direct3D.Checked = OpzionePopolazioneIntelligente3D_Direct3D
        chk3D_Accelerazione.Checked = OpzionePopolazioneIntelligente3D_Accelerazion


        Dim NMesi As Integer
        ' The return value is the on/off flag and NMesi receives the month count. A count outside
        ' the NumericUpDown's Minimum..Maximum throws and is skipped, leaving the designer value.
        chkAPeConvenevlarix.Checked = Programma.Get_OpzioniAPEConvenevlarix(NMesi)
        NumericUpDownAPECOnv.Value = NMesi


        cmbStampa_Stile.SelectedIndex = Programma.StileStampa
        ' Index 0 means the system spreadsheet reader is used and index 1 means it is not.
        ' Registra's check for SelectedIndex = 0 relies on the same mapping.
        cmbStampa_FogliDiCalcolo.SelectedIndex = IIf(Programma.UsaLettoreSistema_EXCEL, 0, 1)
        ' In a single-line If, every colon-separated statement belongs to the Then part. When
        ' print limits apply, the combo is forced to index 1, disabled and given an explanatory
        ' tooltip.
        If pPresentiLimitazioniStampa Then cmbStampa_FogliDiCalcolo.SelectedIndex = 1 : cmbStampa_FogliDiCalcolo.Enabled = False : ToolTip1.SetToolTip(cmbStampa_FogliDiCalcolo, My.Resources.Opzione_non_disponibile_in_que)


        chkImmagini3D.Checked = Programma.Immagini3D

        ' TabIniziale chooses the opening page; a value matching none of the cases leaves the tab
        ' control on whatever page it already shows.
        Select Case TabIniziale
            Case E_TAB.CAD
                Me.TabControl1.SelectedTab = Me.TabPage_CAD
            Case E_TAB.Calcolo
                Me.TabControl1.SelectedTab = Me.TabPage_FormattazioneCalcolo
            Case E_TAB.Cloud
                Me.TabControl1.SelectedTab = TabPageAccount
            Case E_TAB.Stampa
                Me.TabControl1.SelectedTab = Me.TabPage_Stampa
            Case E_TAB.Supporto
                Me.TabControl1.SelectedTab = Me.TabPage2
        End Select

        ' Each zone option is a separate flag tested on its own, and a checkbox is only ever set
        ' here, never cleared.
        If Programma.GetOpzioniZone(Programma.E_OPZIONI_TERMOLOG.ZONE_FAST) Then chkZone_Fast.Checked = True
        If Programma.GetOpzioniZone(Programma.E_OPZIONI_TERMOLOG.ZONE_IG) Then chkZone_IG.Checked = True

        ' As with the other NumericUpDown, a stored minute count outside the control's range
        ' throws and is skipped.
        txtAutoSaveMinuti.Value = Programma.opzioniGenerali.legge10.AutoSave_Minuti
        chkAutoSaveNAS.Checked = Programma.opzioniGenerali.legge10.WarningNAS

        chkAutosave.Checked = Programma.opzioniGenerali.legge10.AutoSave
    End Sub

    ''' <summary>
    ''' Fills a combo with format strings from 0 to 9 decimals, each with thousands grouping; for
    ''' example "#,##0.00" shows 1234.5 as 1,234.50, using the current culture's separators.
    ''' </summary>
    Private Sub riempiCombo(ByVal Combo As ComboBox)
        Combo.Items.Add("#,##0")
        Combo.Items.Add("#,##0.0")
        Combo.Items.Add("#,##0.00")
        Combo.Items.Add("#,##0.000")
        Combo.Items.Add("#,##0.0000")
        Combo.Items.Add("#,##0.00000")
        Combo.Items.Add("#,##0.000000")
        Combo.Items.Add("#,##0.0000000")
        Combo.Items.Add("#,##0.00000000")
        Combo.Items.Add("#,##0.000000000")
    End Sub

    ''' <summary>
    ''' Public entry point that opens the dialog on the account page with the cursor in the email
    ''' box.
    ''' </summary>
    Public Sub MostraCloud()
        On Error Resume Next
        Me.TabControl1.SelectedTab = Me.TabPageAccount
        Me.txtEmail.Focus()
    End Sub

    ''' <summary>
    ''' Public entry point that opens the dialog on the autosave page.
    ''' </summary>
    Public Sub MostraAutosave()
        On Error Resume Next
        Me.TabControl1.SelectedTab = Me.TabPageAutosave
    End Sub
#End Region


#Region "Registra"
    Private Sub Registra()

        ' As in Mostra, an error on any line skips only that line, so the remaining settings are
        ' still written and saved.
        On Error Resume Next

        'S E T    I M P O S T A Z I O N I      
        Programma.opzioniGenerali.strutture.serramenti_codice = txtStrutture_Serramenti_Codice.Text
        Programma.opzioniGenerali.strutture.serramenti_nome = txtStrutture_Serramenti_Nome.Text
        Programma.opzioniGenerali.strutture.pareti_codice = txtStrutture_Pareti_Codice.Text
        Programma.opzioniGenerali.strutture.pareti_nome = txtStrutture_Pareti_Nome.Text
        Programma.opzioniGenerali.strutture.pavimenti_codice = txtStrutture_Pavimenti_Codice.Text
        Programma.opzioniGenerali.strutture.pavimenti_nome = txtStrutture_Pavimenti_nome.Text
        Programma.opzioniGenerali.strutture.soffitti_codice = txtStrutture_Soffitti_Codice.Text
        Programma.opzioniGenerali.strutture.soffitti_nome = txtStrutture_Soffitti_Nome.Text
        Programma.opzioniGenerali.strutture.coperture_codice = txtStrutture_Coperture_Codice.Text
        Programma.opzioniGenerali.strutture.coperture_nome = txtStrutture_Coperture_Nome.Text
        Programma.opzioniGenerali.strutture.porte_codice = txtStrutture_Porte_Codici.Text
        Programma.opzioniGenerali.strutture.porte_nome = txtStrutture_Porte_Nome.Text
        Programma.opzioniGenerali.strutture.cassonetti_codice = txtStrutture_Cassonetti_Codici.Text
        Programma.opzioniGenerali.strutture.cassonetti_nome = txtStrutture_Cassonetti_Nome.Text
        Programma.opzioniGenerali.strutture.vetri_codice = txtStrutture_Vetri_Codice.Text
        Programma.opzioniGenerali.strutture.vetri_nome = txtStrutture_vetri_Nome.Text

        ' Persists the structure names and codes just assigned; the later Salva calls persist the
        ' IG and autosave values written after this point.
        OpzioniNew.Salva()

        Programma.Set_WizardSimilDOCET(chkWizard_L10.Checked)

        Formattazione.FormatSpessori = cmbFormat_Spessore.Text
        Formattazione.FormatR = cmbFormat_R.Text
        Formattazione.FormatU = cmbFormat_U.Text
        Formattazione.FormatArea = cmbFormat_Area.Text
        Formattazione.FormatVolume = cmbFormat_Volume.Text
        Formattazione.FormatL = cmbFormat_L.Text
        Formattazione.FormatFen = cmbFormat_Epi.Text
        Formattazione.FormatW = cmbFormat_Potenza.Text
        Formattazione.FormatRo = cmbFormat_Densita.Text
        Formattazione.FormatCapacita = cmbFormat_CapacitaTermica.Text
        Formattazione.UMEnergia = cmbUMEner.Text
        ' The eleven format strings are written to Formattazione first and are only stored by this
        ' single save call.
        Formattazione.SalvaFormattazione()

        Programma.ImportaAnagraficheinDB = chkImportaAnagrafiche.Checked
        Programma.SalvaSettaggioImportazioneAnagrafiche()

        Programma.Set_AbilitaSalvataggioTXT(chkAbilitaTXT.Checked)
        Programma.Set_AbilitaCalcoloRapido(chkCalcoloRapido.Checked)
        Programma.Set_AbilitaDebugCENED2(chkCENED2_Debug.Checked)
        Programma.Set_AvvioSilenteCENED2(chkCENED2_avvioSilente.Checked, False)
        ' This value lives in My.Settings, which Registra never saves itself; OK_Button_Click
        ' saves it, but the verify buttons, which also call Registra, do not.
        My.Settings.AlertFintoMisto = chkCENED2_FintoMisto.Checked
        Programma.opzioniGenerali.IG.FinestraProprieta = cmbIG_FinProp.SelectedIndex

        OpzioniNew.Salva()

        ' Both statements are part of the Then, so under print limits both the system
        ' word-processor option and the DOCX output option are switched off.
        If pPresentiLimitazioniStampa Then Programma.Set_UsaWPSistema_WORD(False) : Programma.Set_StampaConEstensioneDOCX(False)

        Programma.Set_StileStampa(cmbStampa_Stile.SelectedIndex)
        ' NumericUpDown.Value is a Decimal and is converted implicitly to the setter's parameter
        ' type.
        Programma.Set_OpzioniAPEConvenevlarix(chkAPeConvenevlarix.Checked, NumericUpDownAPECOnv.Value)
        Programma.SetOpzioni3D(chk3D_Direct3D.Checked, chk3D_Accelerazione.Checked)

        ' Under print limits the spreadsheet reader is stored as off regardless of the combo,
        ' matching the forced index 1 set by Mostra.
        If pPresentiLimitazioniStampa Then
            Programma.Set_UsaLettoreSistema_EXCEL(False)
        Else
            Programma.Set_UsaLettoreSistema_EXCEL(cmbStampa_FogliDiCalcolo.SelectedIndex = 0)
        End If

        Programma.Set_Immagini3D(chkImmagini3D.Checked)



        Abilitazione.Cloud_SalvaInfoLogin(txtEmail.Text, txtPwd.Text, chkProxy.Checked, txtIndProxy.Text, txtPorta.Text, txtUsrProxy.Text, txtPwdProxy.Text)

        ' Val(" 5") gives 5 and CInt makes it an Integer. Text with no leading number, such as an
        ' empty box, gives 0.
        Computi.LoginCloud.HelperLogin.LoginSetCredenziali(CInt(Val(txtCIC_licenza.Text)), txtCIC_email.Text, txtCIC_password.Text, chkTeamSystem.Checked, chkRicordaLogin.Checked)

        ' Builds the zone bit mask from zero. With both boxes checked the value is ZONE_FAST Or
        ' ZONE_IG; with neither it stays 0, which clears both options.
        Dim OpzioniZone As Integer
        If chkZone_Fast.Checked Then OpzioniZone = OpzioniZone Or Programma.E_OPZIONI_TERMOLOG.ZONE_FAST
        If chkZone_IG.Checked Then OpzioniZone = OpzioniZone Or Programma.E_OPZIONI_TERMOLOG.ZONE_IG

        Programma.SetOpzioniZone(OpzioniZone)

        Programma.opzioniGenerali.legge10.AutoSave_Minuti = txtAutoSaveMinuti.Value
        Programma.opzioniGenerali.legge10.WarningNAS = chkAutoSaveNAS.Checked

        Programma.opzioniGenerali.legge10.AutoSave = chkAutosave.Checked
        OpzioniNew.Salva()
    End Sub
#End Region


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Registra()

        ' Needed because Registra changes My.Settings (the mixed-alert flag) without saving it.
        My.Settings.Save()

        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Close()
    End Sub

    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        ' Only the first tab gets a focus target, the thickness format combo; clicks on other tabs
        ' do nothing here.
        If (Me.TabControl1.SelectedIndex = 0) Then Me.cmbFormat_Spessore.Focus()
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next

        ' The projects folder is opened only if it already exists; unlike the other three links,
        ' it is not created first.
        If IO.Directory.Exists(lblPathProgetti.Text) Then
            Process.Start(lblPathProgetti.Text)
        Else
            MsgBox(My.Resources.Cartella_non_impostata_o_manca, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If

    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        ' The folder is created when a path is set, so Exists below fails only for an empty path
        ' or a failed create. Explorer then opens the folder.
        If lblPathBackup.Text <> "" Then IO.Directory.CreateDirectory(lblPathBackup.Text)

        If IO.Directory.Exists(lblPathBackup.Text) Then
            Process.Start(lblPathBackup.Text)
        Else
            MsgBox(My.Resources.Cartella_non_impostata_o_manca, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub


    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        On Error Resume Next
        ' Same pattern as the backup link: create if a path is set, then open it or warn.
        If lblPathSincronizzazione.Text <> "" Then IO.Directory.CreateDirectory(lblPathSincronizzazione.Text)
        If IO.Directory.Exists(lblPathSincronizzazione.Text) Then
            Process.Start(lblPathSincronizzazione.Text)
        Else
            MsgBox(My.Resources.Cartella_non_impostata_o_manca, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub LinkLabel7_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        On Error Resume Next
        ' Same create-then-open pattern, for the archive compression folder.
        If lblPathCompressioneArchivio.Text <> "" Then IO.Directory.CreateDirectory(lblPathCompressioneArchivio.Text)

        If IO.Directory.Exists(lblPathCompressioneArchivio.Text) Then
            Process.Start(lblPathCompressioneArchivio.Text)
        Else
            MsgBox(My.Resources.Cartella_non_impostata_o_manca, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub LinkLabelSfogliaProgetti_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSfogliaProgetti.LinkClicked
        On Error Resume Next

        ' The dialog starts at the current projects folder. After OK, the new path is stored and
        ' My.Settings is saved at once, and the label is refreshed from Programma rather than from
        ' the dialog.
        Dim dialogo As New Windows.Forms.FolderBrowserDialog

        If Programma.Folder_Progetti = "" Then
            dialogo.SelectedPath = Programma.Folder_Progetti
        Else
            dialogo.SelectedPath = Programma.Folder_Progetti
        End If

        If (dialogo.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            Programma.SetFolder_Progetti(dialogo.SelectedPath)

            My.Settings.Save()

            lblPathProgetti.Text = Programma.Folder_Progetti
        End If
    End Sub

    Private Sub LinkLabelSfogliaBackup_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSfogliaBackup.LinkClicked
        On Error Resume Next
        Dim dialogo As New Windows.Forms.FolderBrowserDialog

        ' The label shows whatever Programma keeps after SetFolder_BackupArchivi, so any change
        ' the setter makes to the path is what the user sees.
        dialogo.SelectedPath = Programma.Folder_BackupArchivi

        If (dialogo.ShowDialog() = Windows.Forms.DialogResult.OK) Then


            Programma.SetFolder_BackupArchivi(dialogo.SelectedPath)

            lblPathBackup.Text = Programma.Folder_BackupArchivi
        End If

    End Sub

    Private Sub LinkLabelSfogliaSincronizzazioni_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSfogliaSincronizzazioni.LinkClicked
        On Error Resume Next

        Dim dialogo As New Windows.Forms.FolderBrowserDialog
        ' Starts the dialog at the stored sync folder and, after OK, refreshes the label from the
        ' stored value.
        dialogo.SelectedPath = Programma.Folder_Sincronia

        If (dialogo.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            Programma.SetFolder_Sincronia(dialogo.SelectedPath)

            lblPathSincronizzazione.Text = Programma.Folder_Sincronia
        End If
    End Sub

    Private Sub LinkLabelSfogliaCompressioneArchivio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSfogliaCompressioneArchivio.LinkClicked
        On Error Resume Next

        Dim dialogo As New Windows.Forms.FolderBrowserDialog
        ' Starts the dialog at the stored archive folder and, after OK, refreshes the label from
        ' the stored value.
        dialogo.SelectedPath = Programma.Folder_ZipArchivi

        If (dialogo.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Programma.SetFolder_ZipArchivi(dialogo.SelectedPath)
            lblPathCompressioneArchivio.Text = Programma.Folder_ZipArchivi
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles chkProxy.CheckedChanged
        ' The proxy address, port and login fields can be edited only while the proxy box is
        ' checked.
        Me.PanelProxy.Enabled = Me.chkProxy.Checked
        If chkProxy.Checked Then txtIndProxy.Focus()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Moves the cursor to the email box each time the account page becomes the selected tab.
        If (Me.TabControl1.SelectedTab Is Me.TabPageAccount) Then
            txtEmail.Focus()
        End If
    End Sub
#Region "CLOUD"
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelCloud.LinkClicked
        On Error Resume Next
        If Trim(Me.txtEmail.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_l_indiri, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Me.txtEmail.Focus()
            Exit Sub
        End If
        'INVIARE IN AUTOMATICO LA PW VIA MAIL
        WebServiceRalvaLin.clWS.InviaEMailDimenticataPW(txtEmail.Text, False)
    End Sub

    Private Sub btnVerificaCloud_Click(sender As Object, e As EventArgs) Handles btnVerificaCloud.Click

        ' RunWorkerAsync throws if the worker is still running, so a second click during a check
        ' is ignored.
        If BackgroundWorker1.IsBusy Then Exit Sub

        Dim msgErrore As String = ""
        If Not Programma.ConnessoInternet(True, msgErrore) Then Exit Sub

        ' Saves every setting, including the cloud and proxy login, before the check starts.
        Registra()

        ProgressBarCloud.Visible = True
        Refresh()
        Application.DoEvents()
        ' The email and password are copied into an array here because DoWork runs on another
        ' thread and must not read controls.
        BackgroundWorker1.RunWorkerAsync(New String() {Me.txtEmail.Text, Me.txtPwd.Text})

    End Sub

#End Region

#Region "PROXY"
    Private Sub btnVerificaProxy_Click(sender As Object, e As EventArgs) Handles btnVerificaProxy.Click
        On Error Resume Next

        Dim msgErrore As String = ""
        ' Stops early when there is no internet connection; the True argument and msgErrore are
        ' handled by ConnessoInternet.
        If Not Programma.ConnessoInternet(True, msgErrore) Then Exit Sub

        ' Saves the proxy fields typed on screen through Cloud_SalvaInfoLogin before the worker
        ' asks Abilitazione for the proxy.
        Registra()

        ProgressBarProxy.Visible = True

        Refresh()
        Application.DoEvents()

        BackgroundWorker3.RunWorkerAsync()
    End Sub

    Private Sub txtIndProxy_TextChanged(sender As Object, e As EventArgs) Handles txtPorta.TextChanged, txtIndProxy.TextChanged
        On Error Resume Next
        ' The check needs both an address and a port; a blank in either disables it.
        btnVerificaProxy.Enabled = txtIndProxy.Text <> "" And txtPorta.Text <> ""
    End Sub

    Private Sub txtEmail_TextChanged(sender As Object, e As EventArgs) Handles txtPwd.TextChanged, txtEmail.TextChanged
        ' The check needs both email and password, while the forgotten-password link needs only
        ' the email.
        btnVerificaCloud.Enabled = Me.txtEmail.Text <> "" AndAlso Me.txtPwd.Text <> ""
        LinkLabelCloud.Enabled = Me.txtEmail.Text <> ""
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim credenziali As String() = DirectCast(e.Argument, String())
        ' Runs the login on the worker thread with the copied credentials; its result is not
        ' passed on to RunWorkerCompleted.
        If Not Abilitazione.EseguiLogIN(credenziali(0), credenziali(1)) Then
            Exit Sub
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' This runs back on the UI thread, so it can hide the progress bar that
        ' btnVerificaCloud_Click showed.
        ProgressBarCloud.Visible = False
        Refresh()
        Application.DoEvents()
    End Sub

    Private Sub BackgroundWorker3_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        ' The test call goes through the configured proxy when Abilitazione returns one; when it
        ' returns Nothing, the service's default connection is used.
        Dim PROXY_sw As New it.logical.www.ServiceAU
        Dim Proxy As System.Net.WebProxy = Abilitazione.Cloud_GetProxy
        If Not Proxy Is Nothing Then PROXY_sw.Proxy = Proxy
        ' risposta is a form-level field read in RunWorkerCompleted. It is cleared first so that
        ' if TestProxy throws, the old reply is gone and the check reports a failure.
        risposta = ""
        risposta = PROXY_sw.TestProxy()
    End Sub

    Private Sub BackgroundWorker3_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        Me.ProgressBarProxy.Visible = False
        Refresh()
        Application.DoEvents()

        ' Only the exact reply "OK" counts as success; anything else, including an empty reply,
        ' shows the negative message.
        If (risposta = "OK") Then
            MsgBox(My.Resources.Verifica_positiva, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            MsgBox(My.Resources.Verifica_NEGATIVA_controlla_le, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
    End Sub

#End Region


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnRiattivaGuide.Click
        On Error Resume Next
        ' Deletes every file named videoguida_*.txt in Folder_INI and all its subfolders. Failed
        ' deletions are skipped, and the confirmation appears either way.
        For Each Video_guida As String In My.Computer.FileSystem.GetFiles(
            Programma.Folder_INI,
            FileIO.SearchOption.SearchAllSubDirectories, "videoguida_*.txt")
            IO.File.Delete(Video_guida)
        Next
        MsgBox(My.Resources.VideoGUIDE_riattivate, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub
End Class
