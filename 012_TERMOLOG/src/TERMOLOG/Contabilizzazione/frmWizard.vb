' Runs a multi-page wizard that starts a heat-accounting condominium in one of four ways: build it
' from counts typed by the user, import it from a TERMOLOG file, import it from a spreadsheet, or
' update an existing accounting file from TERMOLOG files. A second pair of choices, opening the
' last file or starting a new one, ends the dialog without building anything. Choosing an option
' on the first page rebuilds the wizard's page list for that path. The Next handlers check the
' chosen file and copy settings from one page's control to the next. The Finish handler then
' builds or imports into ilCondo, stores the chosen mode in lastfile, and closes with
' DialogResult.OK.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti.Stringhe
Imports RensaTra.Strumenti

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmWizard
    ''' <summary>
    ''' File name handed in by the second constructor; the Shown handler passes it to the import or
    ''' update control of the chosen path, and it is skipped while empty.
    ''' </summary>
    Private pNomeFile As String = ""

    ''' <summary>
    ''' Starting path the second constructor preselects; each value maps to one radio button on the
    ''' first page.
    ''' </summary>
    Public Enum E_QUALE
        SEMPLICE
        EPIX
        EXCEL
        AGGIORNAEPIX
    End Enum

    ''' <summary>
    ''' Read by the caller after the dialog closes: Finish sets it to "" after a build, import or
    ''' update, and to "*" for the new-file choice. It is left unchanged for the open-last-file
    ''' choice. Shown also reads it to label or hide that choice.
    ''' </summary>
    Property lastfile As String = ""

    ''' <summary>
    ''' Mirrors RadioButton4, the open-last-file choice, so the caller can preselect it or read it
    ''' back; Cancel sets it to False.
    ''' </summary>
    Public Property CaricaUltimoFile As Boolean
        Get
            Return RadioButton4.Checked
        End Get
        Set(value As Boolean)
            RadioButton4.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Opens on the choice page with whatever option the designer leaves selected.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Preselects the path given by quale and skips the choice page. On Error Resume Next means a
    ''' failing statement is skipped and the rest of the setup still runs.
    ''' </summary>
    Public Sub New(quale As E_QUALE, nomefile As String)
        On Error Resume Next

        InitializeComponent()
        initForm()
        pNomeFile = nomefile
        Select Case quale
            Case E_QUALE.EPIX
                RadioButton2.Checked = True
            Case E_QUALE.EXCEL
                RadioButton3.Checked = True
            Case E_QUALE.SEMPLICE
                RadioButton1.Checked = True
            Case E_QUALE.AGGIORNAEPIX
                RadioButton6.Checked = True
                ' The file to update is fixed by the caller, so its name box is locked. Both the
                ' update page and the millesimi page are told the name and put in update mode.
                CtrAggiornaEpix_1.NomeFile = nomefile
                CtrAggiornaEpix_1.txtNomeFileContab.Enabled = False
                CtrAggiornaEpix_2.Aggiornamento = True
                CtrAggiornaEpiX_3.nomeContabilità = nomefile
                CtrAggiornaEpiX_3.Aggiornamento = True
                ' Cleared so that Shown does not also pass this accounting file to
                ' CtrAggiornaEpix_2, which expects a separate TERMOLOG source file.
                pNomeFile = ""
                Wizard1.FinishButtonText = "A&ggiorna"
        End Select
        ' The open-last-file choice is offered only on the simple path; Shown can still hide it
        ' when lastfile is missing.
        RadioButton4.Visible = (quale = E_QUALE.SEMPLICE)
        ' Moves past the choice page so the wizard opens directly on the preselected path.
        Wizard1.NavigateNext()
    End Sub

    ''' <summary>
    ''' Double-clicking or checking either quick choice (open last, new) advances at once;
    ''' Wizard1_NextButtonClick then jumps straight to Finish for them.
    ''' </summary>
    Private Sub RadioButton4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles RadioButton4.MouseDoubleClick
        Wizard1.NavigateNext()
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked Then Wizard1.NavigateNext()
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked Then Wizard1.NavigateNext()
    End Sub

    Private Sub RadioButton4_DoubleClick(sender As Object, e As EventArgs) Handles RadioButton4.DoubleClick
        Wizard1.NavigateNext()
    End Sub

    ''' <summary>
    ''' Runs once the form is visible, after both constructors have finished. It resets the lookups,
    ''' decides whether the open-last-file choice can be offered, and hands pNomeFile to the chosen
    ''' path's control.
    ''' </summary>
    Private Sub frmWizard_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' ID 0 leaves the administrator lookup empty. New entries created from it are suggested as
        ' administrators.
        LookupAmministratore.ID = 0
        LookupAmministratore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Amministratore
        ' Preselects the first radiator, valve and lockshield, so Crea has non-zero ids unless the
        ' user clears them.
        lookupRadiatore.SelezionaPrimoElemento()
        lookupValvola.SelezionaPrimoElemento()
        lookupDetentore.SelezionaPrimoElemento()

        ' The choice stays only when lastfile names an existing file. Its label shows just the
        ' file name, and the tooltip shows the full path.
        If RadioButton4.Visible Then
            If lastfile = "" Or Not IO.File.Exists(lastfile) Then
                RadioButton4.Visible = False
            Else
                RadioButton4.Text = $"   Apri [{IO.Path.GetFileName(lastfile)}]"
                ToolTip1.SetToolTip(RadioButton4, $"Apri [{lastfile}]")
            End If
        End If

        ' Puts the caret at the end of any preset condominium name so typing continues it.
        If RadioButton1.Checked Then
            txtCondominio.SelectionStart = Me.txtCondominio.Text.Length
            txtCondominio.Focus()
        ElseIf RadioButton2.Checked Then
            If pNomeFile <> "" Then CtrImportaEpix_11.SettaFile(pNomeFile)
        ElseIf RadioButton3.Checked Then
            If pNomeFile <> "" Then CtrImportaExcel_11.SettaFile(pNomeFile)
        ElseIf RadioButton6.Checked Then
            If pNomeFile <> "" Then CtrAggiornaEpix_2.SettaFile(pNomeFile)
        End If
    End Sub

    ''' <summary>
    ''' The first TERMOLOG import page raises this when it knows the millesimi file. The value in
    ''' e.GUID is forwarded to the second page's control, and empty values are ignored.
    ''' </summary>
    Private Sub CtrImportaEpix_11_SettaFileMillesimi(sender As Object, e As EventArgsLogical) Handles CtrImportaEpix_11.SettaFileMillesimi
        If e.GUID <> "" Then CtrImportaEpiX_21.SettaFile(e.GUID)
    End Sub

    ''' <summary>
    ''' Same forwarding for the update path: CtrAggiornaEpix_2 feeds the millesimi page
    ''' CtrAggiornaEpiX_3.
    ''' </summary>
    Private Sub CtrAggiornaEpix_11_SettaFileMillesimi(sender As Object, e As EventArgsLogical) Handles CtrAggiornaEpix_2.SettaFileMillesimi
        If e.GUID <> "" Then CtrAggiornaEpiX_3.SettaFile(e.GUID)
    End Sub

    ''' <summary>
    ''' On leaving the postcode box, city and province are looked up in the program database. Each
    ''' field is overwritten only when the lookup returned something, so unmatched codes keep the
    ''' user's text.
    ''' </summary>
    Private Sub txtCAP_LostFocus(sender As Object, e As EventArgs) Handles txtCAP.LostFocus
        On Error Resume Next
        Dim citta As String = ""
        Dim prov As String = ""

        Archivi.Elementi.Comune.GetProvinciaeComuneFromCAP_SqlCE(Strumenti.Programma.Nome_db, txtCAP.Text, citta, prov)
        If citta <> "" Then txtCitta.Text = citta
        If prov <> "" Then txtProv.Text = prov
    End Sub

    ''' <summary>
    ''' Reverse lookup from city name. As above, only non-empty results replace the postcode and
    ''' province boxes.
    ''' </summary>
    Private Sub txtCitta_LostFocus(sender As Object, e As EventArgs) Handles txtCitta.LostFocus
        On Error Resume Next
        Dim CAP As String = ""
        Dim Prov As String = ""

        Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(txtCitta.Text, CAP, Prov)
        If CAP <> "" Then txtCAP.Text = CAP
        If Prov <> "" Then txtProv.Text = Prov

    End Sub

    ''' <summary>
    ''' Index 1 is "UNI EN 442", the only method that needs a catalogue radiator, so the lookup and
    ''' its label are shown just for it. Crea copies that radiator's dimensions only for this index.
    ''' Layout is suspended so the panel re-flows once.
    ''' </summary>
    Private Sub cmbMetodoCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoCalcolo.SelectedIndexChanged
        On Error Resume Next
        TableLayoutPanelRadiatori.SuspendLayout()
        lookupRadiatore.Visible = (cmbMetodoCalcolo.SelectedIndex = 1)
        Label7.Visible = (cmbMetodoCalcolo.SelectedIndex = 1)
        TableLayoutPanelRadiatori.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Hides the whole radiator panel; Crea also skips all radiator creation when chkRad is off.
    ''' </summary>
    Private Sub chkRad_CheckedChanged(sender As Object, e As EventArgs) Handles chkRad.CheckedChanged
        TableLayoutPanelRadiatori.Visible = chkRad.Checked
    End Sub

    ''' <summary>
    ''' Checking chkDet shows and enables lookupValvola. Crea reads a lookup's id only while it is
    ''' enabled, so unchecking leaves that id at 0.
    ''' </summary>
    Private Sub chkDet_CheckedChanged(sender As Object, e As EventArgs) Handles chkDet.CheckedChanged
        lookupValvola.Visible = chkDet.Checked
        lookupValvola.Enabled = chkDet.Checked
    End Sub

    ''' <summary>
    ''' Checking chkVal shows and enables lookupDetentore, with the same effect on Crea's id as
    ''' above.
    ''' </summary>
    Private Sub chkVal_CheckedChanged(sender As Object, e As EventArgs) Handles chkVal.CheckedChanged
        lookupDetentore.Visible = chkVal.Checked
        lookupDetentore.Enabled = chkVal.Checked
    End Sub

    ''' <summary>
    ''' Performs the chosen action, saves the wizard preference, then closes with OK. Validation
    ''' failures set e.Cancel and return before DialogResult is set.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        On Error Resume Next

        ' Crea returns False after showing its own message, so cancelling keeps the user on the
        ' wizard to correct the input.
        If RadioButton1.Checked Then
            If Not Crea() Then
                e.Cancel = True
                Return
            End If
            lastfile = ""
        ElseIf RadioButton2.Checked Then
            ' Importing with chkEliminaUI checked removes the current buildings and apartments, so
            ' confirmation is asked only when some exist. Answering No returns before the import.
            If CtrImportaEpix_11.chkEliminaUI.Checked AndAlso ilCondo.Edifici.Count > 0 Then
                If MsgBox("Saranno eliminati gli edifici e gli appartamenti presenti. Continuo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then Return
            End If
            ' The wait cursor is not restored because the form closes right after the work.
            Me.Cursor = Cursors.WaitCursor
            ' The TERMOLOG import control is given the owner form, then builds and saves in that
            ' order.
            CtrImportaEpiX_21.frmPrincipale = Me.Owner
            CtrImportaEpiX_21.Crea()
            CtrImportaEpiX_21.Registra()
            lastfile = ""
        ElseIf RadioButton3.Checked Then
            If CtrImportaExcel_11.chkEliminaUI.Checked AndAlso ilCondo.Edifici.Count > 0 Then
                If MsgBox("Saranno eliminati gli edifici e gli appartamenti presenti. Continuo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then Return
            End If
            Me.Cursor = Cursors.WaitCursor
            CtrImportaExcel_21.Crea()
            lastfile = ""
        ElseIf RadioButton4.Checked Then
            'apri
        ElseIf RadioButton5.Checked Then
            ' "*" tells the caller that a new empty file was requested, as opposed to "" after a
            ' build or import.
            lastfile = "*"
            'nuovo
        ElseIf RadioButton6.Checked Then
            'aggiorna
            If Not CtrAggiornaEpix_1.chkAggiornaMillesimi.Checked Then
                ' With millesimi unchecked, page 3 is not in the path and page 2 is the last page.
                ' Next is never pressed on page 2, so this block repeats the copy that
                ' Wizard1_NextButtonClick does when leaving page 2.
                If CtrAggiornaEpix_2.NomeFile = "" Then
                    MsgBox("Seleziona un file di TERMOLOG da cui prelevare le informazioni", vbInformation, "Attenzione")
                    e.Cancel = True
                    CtrAggiornaEpix_2.ChiediFile()
                    Return
                End If
                CtrAggiornaEpix_2.Registra()
                CtrAggiornaEpiX_3.txtNomeFilePreventivo = CtrAggiornaEpix_2.txtNomeFilePreventivo
                CtrAggiornaEpiX_3.chkZNR = CtrAggiornaEpix_2.chkZNR
                CtrAggiornaEpiX_3.chkEliminaUI = CtrAggiornaEpix_2.chkEliminaUI
                CtrAggiornaEpiX_3.chkCentrali = CtrAggiornaEpix_2.chkCentrali
                CtrAggiornaEpiX_3.cmbEdificio = CtrAggiornaEpix_2.cmbEdificio
                CtrAggiornaEpiX_3.cmbDiagnosi = CtrAggiornaEpix_2.cmbDiagnosi
                CtrAggiornaEpiX_3.cmbTipoDiContab = CtrAggiornaEpix_2.cmbTipoDiContab
                CtrAggiornaEpiX_3.chkAggiornaComb = CtrAggiornaEpix_1.chkAggiornaComb
                CtrAggiornaEpiX_3.chkAggiornaFabb = CtrAggiornaEpix_1.chkAggiornaFabb
                CtrAggiornaEpiX_3.chkAggiornaGen = CtrAggiornaEpix_1.chkAggiornaGen
                CtrAggiornaEpiX_3.chkAggiornaMillesimi = CtrAggiornaEpix_1.chkAggiornaMillesimi
                CtrAggiornaEpiX_3.txtNomeFileMillesimi.Enabled = CtrAggiornaEpix_1.chkAggiornaMillesimi.Checked
            End If
            ' Both sub-paths end here: the millesimi control receives the owner form, then builds
            ' and saves the update.
            Me.Cursor = Cursors.WaitCursor
            CtrAggiornaEpiX_3.frmPrincipale = Me.Owner
            CtrAggiornaEpiX_3.Crea()
            CtrAggiornaEpiX_3.Registra()
            lastfile = ""
        End If
        ' Saves the "show wizard" checkbox; initForm reads the same setting back the next time the
        ' form opens.
        TERMOLOG.Strumenti.Programma.Set_WizardContabilizzazione(chkWizard.Checked)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears both outputs so the caller neither reopens nor creates a file after a cancel.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        On Error Resume Next
        lastfile = ""
        CaricaUltimoFile = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes every path page, then adds back only those of the current choice. Going back and
    ''' picking another option never leaves stale or duplicated pages. The open-last and new choices
    ''' add none.
    ''' </summary>
    Private Sub WizardPage1_NextButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles WizardPage1.NextButtonClick
        On Error Resume Next
        Wizard1.WizardPages.Remove(WizardPageSemplice_1)
        Wizard1.WizardPages.Remove(WizardPageSemplice_2)
        Wizard1.WizardPages.Remove(WizardPageSemplice_3)

        Wizard1.WizardPages.Remove(WizardPageImporta_1)
        Wizard1.WizardPages.Remove(WizardPageImporta_2)

        Wizard1.WizardPages.Remove(WizardPageImportaEpix_1)
        Wizard1.WizardPages.Remove(WizardPageImportaEpix_2)

        Wizard1.WizardPages.Remove(WizardPageAggiornaEpix_1)
        Wizard1.WizardPages.Remove(WizardPageAggiornaEpix_2)
        Wizard1.WizardPages.Remove(WizardPageAggiornaEpix_3)

        If RadioButton1.Checked Then
            Wizard1.WizardPages.Add(WizardPageSemplice_1)
            Wizard1.WizardPages.Add(WizardPageSemplice_2)
            Wizard1.WizardPages.Add(WizardPageSemplice_3)

        ElseIf RadioButton2.Checked Then
            Wizard1.WizardPages.Add(WizardPageImportaEpix_1)
            Wizard1.WizardPages.Add(WizardPageImportaEpix_2)
        ElseIf RadioButton3.Checked Then
            Wizard1.WizardPages.Add(WizardPageImporta_1)
            Wizard1.WizardPages.Add(WizardPageImporta_2)
        ElseIf RadioButton6.Checked Then
            Wizard1.WizardPages.Add(WizardPageAggiornaEpix_1)
            Wizard1.WizardPages.Add(WizardPageAggiornaEpix_2)
            Wizard1.WizardPages.Add(WizardPageAggiornaEpix_3)
        End If
    End Sub

    ''' <summary>
    ''' Page 3 (millesimi) is removed and re-added only while chkAggiornaMillesimi is checked.
    ''' Toggling the box and coming back therefore never duplicates the page, and unchecking removes
    ''' it.
    ''' </summary>
    Private Sub WizardPageAggiornaEpix_1_NextButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles WizardPageAggiornaEpix_1.NextButtonClick
        On Error Resume Next
        Wizard1.WizardPages.Remove(WizardPageAggiornaEpix_3)
        If RadioButton6.Checked Then
            If CtrAggiornaEpix_1.chkAggiornaMillesimi.Checked Then
                Wizard1.WizardPages.Add(WizardPageAggiornaEpix_3)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the current page before leaving it and pushes its settings to the next page's
    ''' control. Setting e.Cancel keeps the wizard on the page and opens the file picker. The simple
    ''' path needs no check here.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        If RadioButton1.Checked Then

        ElseIf RadioButton2.Checked Then
            ' Leaving the first TERMOLOG import page: Registra stores its choices, then the second
            ' page's control receives references to the same preview-file box, checkboxes and
            ' combos.
            If WizardPageImportaEpix_1.IsSelected Then
                If CtrImportaEpix_11.NomeFile = "" Then
                    MsgBox("Seleziona un file di TERMOLOG da importare", vbInformation, "Attenzione")
                    e.Cancel = True
                    CtrImportaEpix_11.ChiediFile()
                Else
                    CtrImportaEpix_11.Registra()
                    CtrImportaEpiX_21.txtNomeFilePreventivo = CtrImportaEpix_11.txtNomeFilePreventivo
                    CtrImportaEpiX_21.chkZNR = CtrImportaEpix_11.chkZNR
                    CtrImportaEpiX_21.chkEliminaUI = CtrImportaEpix_11.chkEliminaUI
                    CtrImportaEpiX_21.chkCentrali = CtrImportaEpix_11.chkCentrali
                    CtrImportaEpiX_21.cmbEdificio = CtrImportaEpix_11.cmbEdificio
                    CtrImportaEpiX_21.cmbDiagnosi = CtrImportaEpix_11.cmbDiagnosi
                    CtrImportaEpiX_21.cmbTipoDiContab = CtrImportaEpix_11.cmbTipoDiContab
                End If
            End If

        ElseIf RadioButton3.Checked Then
            ' With no spreadsheet chosen, the page stays, the picker opens and the file is
            ' imported right away. Loading raises LoadFile, which prepares the column page; the
            ' user then presses Next again.
            If WizardPageImporta_1.IsSelected Then
                If CtrImportaExcel_11.NomeFile = "" Then
                    MsgBox("Seleziona un file xls da importare", vbInformation, "Attenzione")
                    e.Cancel = True
                    CtrImportaExcel_11.ChiediFile()
                    CtrImportaExcel_11.Importa_XLS_CSV()
                Else
                End If
            End If
        ElseIf RadioButton4.Checked Then
            ' The quick choices have no pages of their own, so Next ends the wizard through the
            ' Finish handler.
            Wizard1.NavigateFinish()

        ElseIf RadioButton5.Checked Then
            Wizard1.NavigateFinish()

        ElseIf RadioButton6.Checked Then
            ' On the update path the first page needs the accounting file to update. Its name goes
            ' to the millesimi control, and both later controls switch to update mode.
            If WizardPageAggiornaEpix_1.IsSelected Then
                If CtrAggiornaEpix_1.NomeFile = "" Then
                    MsgBox("Seleziona un file di CONTABILIZZAZIONE da aggiornare", vbInformation, "Attenzione")
                    e.Cancel = True
                    CtrAggiornaEpix_1.ChiediFile()
                    Return
                End If
                CtrAggiornaEpiX_3.nomeContabilità = CtrAggiornaEpix_1.NomeFile
                CtrAggiornaEpiX_3.Aggiornamento = True
                CtrAggiornaEpix_2.Aggiornamento = True
            ElseIf WizardPageAggiornaEpix_2.IsSelected Then
                If CtrAggiornaEpix_2.NomeFile = "" Then
                    MsgBox("Seleziona un file di TERMOLOG da cui prelevare le informazioni", vbInformation, "Attenzione")
                    e.Cancel = True
                    CtrAggiornaEpix_2.ChiediFile()
                    Return
                End If
                ' Same hand-over as on the Finish handler's update path, done here because page 3
                ' follows when millesimi are updated.
                CtrAggiornaEpix_2.Registra()
                CtrAggiornaEpiX_3.txtNomeFilePreventivo = CtrAggiornaEpix_2.txtNomeFilePreventivo
                CtrAggiornaEpiX_3.chkZNR = CtrAggiornaEpix_2.chkZNR
                CtrAggiornaEpiX_3.chkEliminaUI = CtrAggiornaEpix_2.chkEliminaUI
                CtrAggiornaEpiX_3.chkCentrali = CtrAggiornaEpix_2.chkCentrali
                CtrAggiornaEpiX_3.cmbEdificio = CtrAggiornaEpix_2.cmbEdificio
                CtrAggiornaEpiX_3.cmbDiagnosi = CtrAggiornaEpix_2.cmbDiagnosi
                CtrAggiornaEpiX_3.cmbTipoDiContab = CtrAggiornaEpix_2.cmbTipoDiContab
                CtrAggiornaEpiX_3.chkAggiornaComb = CtrAggiornaEpix_1.chkAggiornaComb
                CtrAggiornaEpiX_3.chkAggiornaFabb = CtrAggiornaEpix_1.chkAggiornaFabb
                CtrAggiornaEpiX_3.chkAggiornaGen = CtrAggiornaEpix_1.chkAggiornaGen
                CtrAggiornaEpiX_3.chkAggiornaMillesimi = CtrAggiornaEpix_1.chkAggiornaMillesimi
                CtrAggiornaEpiX_3.txtNomeFileMillesimi.Enabled = CtrAggiornaEpix_1.chkAggiornaMillesimi.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised once the spreadsheet is read. The column-mapping page gets the loaded grid and the
    ''' delete-units checkbox, then New_Load fills itself from them.
    ''' </summary>
    Private Sub CtrImportaExcel1_LoadFile(sender As Object, e As EventArgs) Handles CtrImportaExcel_11.LoadFile
        On Error Resume Next
        CtrImportaExcel_21.gridCondominio = CtrImportaExcel_11.gridCondominio
        CtrImportaExcel_21.chkEliminaUI = CtrImportaExcel_11.chkEliminaUI
        CtrImportaExcel_21.New_Load()
    End Sub

    ''' <summary>
    ''' One-time setup shared by both constructors: combo contents, address autocomplete, lookup
    ''' permissions, button images and page titles.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Wizard1.HeaderImage = Archivi.My.Resources.Resources.wizard_24

        ' The item order is the numeric method code: Crea stores SelectedIndex directly in each
        ' radiator's MetodoCalcolo, so 0, 1 and 2 must stay in this order.
        cmbMetodoCalcolo.Items.Clear()
        cmbMetodoCalcolo.Items.Add("Metodo UNI 10200")
        cmbMetodoCalcolo.Items.Add("UNI EN 442")
        cmbMetodoCalcolo.Items.Add("Potenza assegnata")
        cmbMetodoCalcolo.SelectedIndex = 0

        ' Each count combo lists 1 to 6, so index i means i+1. The defaults are 1 building, 1
        ' floor, 3 apartments per floor and 3 rooms.
        For n As Integer = 1 To 6
            cmbNEdifici.Items.Add(n.ToString)
            cmbNPiani.Items.Add(n.ToString)
            cmbNAppa.Items.Add(n.ToString)
            cmbNAmbi.Items.Add(n.ToString)
        Next
        cmbNEdifici.SelectedIndex = 0
        cmbNPiani.SelectedIndex = 0
        cmbNAppa.SelectedIndex = 2
        cmbNAmbi.SelectedIndex = 2

        Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(txtCitta)
        Archivi.Elementi.Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
        Archivi.Elementi.Comune.elencaCAPAutoComplete_SqlCE(txtCAP)
        ' Restores the saved "show wizard" preference written by the Finish handler.
        chkWizard.Checked = Strumenti.Programma.Get_WizardContabilizzazione

        LookupAmministratore.AbilitaAggiunta = True
        LookupAmministratore.AbilitaModifica = True
        LookupAmministratore.AbilitaRicerca = True
        lookupDetentore.AbilitaAggiunta = True
        lookupDetentore.AbilitaModifica = True
        lookupDetentore.AbilitaRicerca = True
        lookupRadiatore.AbilitaAggiunta = True
        lookupRadiatore.AbilitaModifica = True
        lookupRadiatore.AbilitaRicerca = True
        lookupValvola.AbilitaAggiunta = True
        lookupValvola.AbilitaModifica = True
        lookupValvola.AbilitaRicerca = True

        RadioButton1.Image = My.Resources.Resources.appartamento_24
        RadioButton2.Image = Strumenti.Moduli.ImmagineModulo(Strumenti.Moduli.Modulo.Contabilizzazione, True)
        RadioButton3.Image = Archivi.My.Resources.Resources.importa_24
        RadioButton4.Image = Strumenti.Moduli.ImmagineModulo(Strumenti.Moduli.Modulo.Preventivi, True)
        RadioButton5.Image = Archivi.My.Resources.Resources.apri_24
        RadioButton6.Image = Archivi.My.Resources.Resources.aggiorna_24

        WizardPageSemplice_1.PageTitle = "Anagrafica"
        WizardPageSemplice_1.PageDescription = "Digita il nome del condominio e il suo indirizzo. Se vuoi puoi aggiungere anche una foto o una immagine."

        WizardPageSemplice_2.PageTitle = "Condominio"
        WizardPageSemplice_2.PageDescription = "Imposta il numero di edifici, il numero di appartamenti e altri parametri che saranno usati per creare il tuo condominio"

        WizardPageSemplice_3.PageTitle = "Radiatori"
        WizardPageSemplice_3.PageDescription = "Se vuoi, puoi impostare anche i parametri relativi ai corpi scaldanti, compresi valvole e detentori"

        WizardPageImporta_1.PageTitle = "Seleziona un foglio di calcolo"
        WizardPageImporta_1.PageDescription = "Seleziona il foglio di calcolo che contiene l'elenco degli appartamenti del condominio"

        WizardPageImporta_2.PageTitle = "Selezione delle colonne"
        WizardPageImporta_2.PageDescription = "Ora seleziona quali colonne del foglio di calcolo contengono le informazioni che vuoi importare"

        WizardPageImportaEpix_1.PageTitle = "Calcolo previsionale/consuntivo"
        WizardPageImportaEpix_1.PageDescription = "Seleziona un file di TERMOLOG che descriva la condizione effettiva degli appartamenti tenendo conto sia degli interventi sulle parti comuni che quelli effettuati nei singoli alloggi"

        WizardPageImportaEpix_2.PageTitle = "Calcolo dei millesimi"
        WizardPageImportaEpix_2.PageDescription = "Seleziona un file di TERMOLOG che descriva lo stato degli appartamenti tenendo conto solo degli interventi effettuati sulle parti comuni"

        WizardPageAggiornaEpix_1.PageTitle = "Aggiorna contabilizzazione"
        WizardPageAggiornaEpix_1.PageDescription = "Seleziona un file di TERMOLOG Modulo Contabilizzazione che vuoi aggiornare"

        WizardPageAggiornaEpix_2.PageTitle = "Aggiorna calcolo previsionale/consuntivo"
        WizardPageAggiornaEpix_2.PageDescription = "Seleziona un file di TERMOLOG che descriva la condizione effettiva degli appartamenti tenendo conto sia degli interventi sulle parti comuni che quelli effettuati nei singoli alloggi"

        WizardPageAggiornaEpix_3.PageTitle = "Aggiorna i millesimi"
        WizardPageAggiornaEpix_3.PageDescription = "Seleziona un file di TERMOLOG che descriva lo stato degli appartamenti tenendo conto solo degli interventi effettuati sulle parti comuni"

    End Sub

    ''' <summary>
    ''' Builds the simple condominium in ilCondo from the form. It returns False after a message
    ''' when the name is blank or a UNI EN 442 radiator is missing. The counts multiply: with the
    ''' defaults, 1 building × 1 floor × 3 apartments × 3 rooms gives 9 rooms and, with radiators
    ''' on, RAD-1 to RAD-9.
    ''' </summary>
    Private Function Crea() As Boolean
        On Error Resume Next
        Dim nappa As Integer
        Dim ambiente As Ambiente
        Dim condominio As String
        Dim appa As Appartamento
        Dim ambi As List(Of Ambiente)
        Dim radiat As Radiatore
        Dim nrad As Integer
        Dim el As Archivi.clRadiatore

        If txtCondominio.Text.Trim = "" Then
            MsgBox("Il nome del condominio è obbligatorio", vbInformation, "Attenzione")
            Return False
        End If
        ' A radiator model is required only when radiators are on and the method is UNI EN 442,
        ' since only that method reads el below.
        If chkRad.Checked AndAlso cmbMetodoCalcolo.SelectedIndex = 1 AndAlso lookupRadiatore.RadiatoreSelezionato Is Nothing Then
            MsgBox("Seleziona un modello di radiatore", vbInformation, "Attenzione")
            Return False
        End If

        ' Address and image are copied before the buildings are rebuilt; each building then takes
        ' its location from ilCondo.Città.
        ilCondo.Nome = txtCondominio.Text
        ilCondo.Città.CAP = txtCAP.Text
        ilCondo.Città.Nome = txtCitta.Text
        ilCondo.Città.Indirizzo = txtIndirizzo.Text
        ilCondo.Città.Provincia = txtProv.Text
        CtrImage1.Registra()
        ilCondo.Immagine = CtrImage1.ImmagineBase64
        ilCondo.Amministratore = LookupAmministratore.AnagraficaSelezionata

        ' nappa holds the floor count taken from cmbNPiani; the inner loop uses it as Piano, from
        ' 1 to nappa.
        nappa = CInt(cmbNPiani.Text)
        Dim idMarcaRadiatori As Integer
        Dim idtipovalvola As Integer
        Dim idMarcaDetentori As Integer

        ' Each id stays 0 when radiators are off, its lookup is disabled, or nothing is selected;
        ' the radiators are then created with id 0.
        If chkRad.Checked Then
            If lookupRadiatore.Enabled Then
                If lookupRadiatore.RadiatoreSelezionato IsNot Nothing Then
                    idMarcaRadiatori = lookupRadiatore.RadiatoreSelezionato.idDB
                End If
            End If
            If lookupValvola.Enabled Then
                If lookupValvola.ValvolaTermostaticaSelezionato IsNot Nothing Then
                    idtipovalvola = lookupValvola.ValvolaTermostaticaSelezionato.ID
                End If
            End If
            If lookupDetentore.Enabled Then
                If lookupDetentore.ValvolaDetentoreSelezionato IsNot Nothing Then
                    idMarcaDetentori = lookupDetentore.ValvolaDetentoreSelezionato.idDB
                End If
            End If
        End If

        ' Existing buildings are discarded, so running the simple path replaces any earlier
        ' structure.
        ilCondo.Edifici.Clear()

        nrad = 1
        With ilCondo
            ' ilnappa and nrad never reset between buildings or floors. With 2 buildings, 2 floors
            ' and 3 apartments, the apartments run from "Appartamento 1" to "Appartamento 12".
            Dim ilnappa As Integer = 1
            For ndif As Integer = 1 To CInt(cmbNEdifici.Text)
                Dim dif As New Edificio
                dif.Nome = "Edificio " & ndif.ToString
                ' Clone gives each building a location of its own, typed as
                ' Archivi.Edificio.Città.
                dif.Città = DirectCast(ilCondo.Città.Clone(), Archivi.Edificio.Città)
                .Edifici.Add(dif)
                For n As Integer = 1 To nappa
                    For nn As Integer = 1 To CInt(cmbNAppa.Text)
                        appa = New Appartamento
                        appa.Nome = "Appartamento " & ilnappa.ToString
                        appa.Scala = ""
                        appa.Piano = n
                        dif.Appartamenti.Add(appa)
                        ilnappa += 1
                        ambi = appa.Ambienti

                        ' The same room names repeat in every apartment; nomiLocali supplies one
                        ' per position.
                        For nn2 As Integer = 1 To CInt(cmbNAmbi.Text)
                            ambiente = New Ambiente
                            ambiente.Nome = nomiLocali(nn2)
                            ambi.Add(ambiente)
                            If chkRad.Checked Then
                                radiat = New Radiatore
                                ' The method index is stored as is; see the order rule in
                                ' initForm.
                                radiat.MetodoCalcolo = cmbMetodoCalcolo.SelectedIndex
                                radiat.Codice = "RAD-" & nrad.ToString("0")
                                radiat.Anagrafica.IDDB = idMarcaRadiatori
                                radiat.valvola.Anagrafica.IDDB = idtipovalvola
                                ' The thermostatic valve id fills both the valve and the
                                ' thermostatic head.
                                radiat.TestinaTermostatica.IDDB = idtipovalvola
                                radiat.Detentore.Anagrafica.IDDB = idMarcaDetentori
                                ' UNI EN 442 uses the catalogue model's a, c, d, n and Qn. The
                                ' other methods keep the Radiatore defaults before Calcola runs.
                                If cmbMetodoCalcolo.SelectedIndex = 1 Then
                                    el = lookupRadiatore.RadiatoreSelezionato
                                    radiat.Altezza = el.a
                                    radiat.Larghezza = el.c
                                    radiat.Profondità = el.d
                                    radiat.Esponente442 = el.n
                                    radiat.Qn = el.Qn
                                End If
                                ' Every radiator starts at ΔT 50 with 5 sections. Calcola is then
                                ' run with the condominium's NuovaNorma flag.
                                radiat.DeltaT = 50
                                radiat.NumeroElementi = 5
                                radiat.Calcola(.NuovaNorma)
                                ambiente.Radiatori.Add(radiat)
                                nrad += 1
                            End If
                        Next
                    Next
                Next
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' Returns the room name for a 1-based position, taken from the lines of txtNomiLocali.
    ''' Positions past the last line get "Locale".
    ''' </summary>
    Private Function nomiLocali(ByVal indice As Integer) As String
        On Error Resume Next
        Dim nomi() As String
        Dim tmp As String

        ' Splitting on CR leaves the LF of each CRLF at the start of the next piece, so it is
        ' stripped below. For "Cucina" CRLF "Bagno", index 2 yields "Bagno" and index 3 yields
        ' "Locale".
        nomi = txtNomiLocali.Text.Split(Chr(13))
        If indice - 1 < nomi.Length Then
            tmp = nomi(indice - 1)
            Return tmp.Replace(Chr(10), "")
        End If
        Return "Locale"
    End Function
End Class
End Namespace
