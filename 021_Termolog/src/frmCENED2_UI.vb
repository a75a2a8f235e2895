' Dialog that gathers the administrative data for exporting an energy performance certificate:
' which building unit to export (or the whole building), the linked people, the notes, the
' construction period, the cadastral municipality code and the number of units. Load calls
' initForm to fill and trim the controls, then Mostra and MostraDatiUI copy values from the shared
' prog and edificio objects into them. Registra writes them back, to prog for the whole building
' or to the selected unit's Dati_Aggiuntivi. OK runs Controlla, which stores the data, sets the
' shared CENED20.ClCENED_Plus_2_0 state and validates it. With salta set, the form stays invisible
' and confirms itself once shown.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.Anagrafiche
Public Class frmCENED2_UI
    ''' <summary>
    ''' GUID of the chosen unit, or edificio.GUID when all units are chosen. A caller can set it
    ''' before showing the form to preselect that entry in cmbUI, and reads it after an OK result.
    ''' </summary>
    Public Property GUIDUI As String
    ''' <summary>
    ''' Maps straight onto cmbUI.Enabled, so the caller can lock the unit choice to the entry
    ''' preselected through GUIDUI.
    ''' </summary>
    Public Property PermettiSelezioneUI As Boolean
        Set(value As Boolean)
            cmbUI.Enabled = value
        End Set
        Get
            Return cmbUI.Enabled
        End Get
    End Property

    ''' <summary>
    ''' True when one unit is exported and False for "Tutte le unità immobiliari". Registra and
    ''' Controlla rewrite it from the cmbUI text.
    ''' </summary>
    Private pesportaSoloUI As Boolean
    Public Property EsportaSsoloUI As Boolean
        Get
            Return pesportaSoloUI
        End Get
        Set(value As Boolean)
            pesportaSoloUI = value
        End Set
    End Property

    ''' <summary>
    ''' Filled in Load by scanning the open forms for one named "frmTermolog". It stays Nothing if
    ''' no such form is open.
    ''' </summary>
    Public Property formTermolog As frmTermolog
    Public Property controllo As Boolean
    ''' <summary>
    ''' Created lazily by InitFER the first time its tab is selected. While it is Nothing, Controlla
    ''' skips the FER validation and save.
    ''' </summary>
    Dim ctrFER As ctrCENED_FER
    ''' <summary>
    ''' When True, the form is made fully transparent and Shown runs the OK path by itself, so the
    ''' dialog completes without user input.
    ''' </summary>
    Private salta As Boolean
    ''' <summary>
    ''' Suppresses only the informational warning in Load. Unlike salta, the form is still shown and
    ''' waits for the user.
    ''' </summary>
    Private saltaMessaggio As Boolean
    Public Sub New(Optional salta As Boolean = False, Optional saltaMessaggio As Boolean = False)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.salta = salta
        Me.saltaMessaggio = saltaMessaggio
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        If salta Then
            ' Opacity 0 hides the form during the automatic confirmation that Shown performs when
            ' salta is set.
            Me.Opacity = 0
        End If
    End Sub

    Private Sub frmCENED2_UI_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        ' Every failing statement is skipped. For example, a unit list with no entries simply
        ' leaves the loop below with nothing to do.
        On Error Resume Next
        Dim idAnag As Integer
        ' In one branch, each person combo gets the ID found for a fixed name and surname, but
        ' only when the lookup returns 0 or more. In the other branch, each combo takes its first
        ' entry.
        If isLogicalInterno(False) Then
            idAnag = DAAnagrafica.EsisteNomeCognome(Nome_db(), "Mario", "Verdi")

            If idAnag >= 0 Then
                cmbAmministratore.ID = idAnag
                cmbCertificatore.ID = idAnag
                cmbProprietario.ID = idAnag
                cmbProprietario2.ID = idAnag
                cmbProprietario3.ID = idAnag
                cmbProprietario4.ID = idAnag
                cmbResponsabile.ID = idAnag

            End If
        Else
            cmbAmministratore.SelezionaPrimoElemento()
            cmbCertificatore.SelezionaPrimoElemento()
            cmbProprietario.SelezionaPrimoElemento()
            cmbProprietario2.SelezionaPrimoElemento()
            cmbProprietario3.SelezionaPrimoElemento()
            cmbProprietario4.SelezionaPrimoElemento()
            cmbResponsabile.SelezionaPrimoElemento()

        End If

        ' Index 1 is the second item added in initForm,
        ' E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato.
        cmbTipoCertificatore.SelectedIndex = 1

        ' Copies the combo IDs into every unit of the building, not only the selected one, so all
        ' units end up with the same people.
        For index = 0 To edificio.UnitàImmobiliari.Count - 1
            Dim uit = edificio.UnitàImmobiliari(index)
            uit.Dati_Aggiuntivi.idAmministratore = cmbAmministratore.ID
            uit.Dati_Aggiuntivi.IdProprietario = cmbProprietario.ID
            uit.Dati_Aggiuntivi.IdProprietario2 = cmbProprietario2.ID
            uit.Dati_Aggiuntivi.IdProprietario3 = cmbProprietario3.ID
            uit.Dati_Aggiuntivi.IdProprietario4 = cmbProprietario4.ID
            uit.Dati_Aggiuntivi.IdResponsabile = cmbResponsabile.ID
        Next
    End Sub

    Private Sub frmCENED2_UI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Picks the first open form with that name. The loop exits as soon as one is found.
        For index = 0 To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms(index).Name = "frmTermolog" Then
                formTermolog = My.Application.OpenForms(index)
                Exit For
            End If
        Next
        ' The notice appears only if no skip flag was passed, the general option is still on, and
        ' the project is certification-only.
        If Not salta AndAlso Not saltaMessaggio AndAlso opzioniGenerali.legge10.WarningCENED AndAlso prog.SoloCERTIFICAZIONE Then
            Dim frmAvviso As New frmAvviso("In questa versione di TERMOLOG è stata ottimizzata la generazione degli Attestati di Prestazione Energetica." & vbNewLine & "Troverai la richiesta di compilare le anagrafiche, i dati amministrativi e la possibilità di generare il file XML per il CEER direttamente in fase di esportazione dell'Attestato nel menu Stampa.")
            frmAvviso.Text = "Calcolo APE Regione Lombardia"
            frmAvviso.Height = 235

            If frmAvviso.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' On OK, the option is turned off when the user ticked the "do not show" box, and
                ' the options are saved at once.
                opzioniGenerali.legge10.WarningCENED = Not frmAvviso.NonMostrare
                OpzioniNew.Salva()
            End If
        End If


        ' initForm must run before Mostra, because Mostra selects indices in combos that initForm
        ' fills. For example, ComboBoxEx1 index 2 exists only after its three items are added.
        initForm()
        Mostra()
    End Sub

    Private Sub frmCENED2_UI_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        cmbUI.Focus()


        ' With salta set, OK_Button_Click validates and stores the data. If Controlla fails,
        ' OK_Button_Click leaves the dialog open, and Close still shuts it without setting
        ' DialogResult to OK.
        If salta Then
            OK_Button_Click(Nothing, EventArgs.Empty)
            Me.Close()
        End If


    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' A failed check returns here with DialogResult unchanged, so the dialog stays open for
        ' corrections.
        If Not Controlla() Then Exit Sub
        Programma.Set_AbilitaSalvataggioTXT(chkAbilitaTXT.Checked)
        ' Reads the GUID again from the selected entry, so the caller sees the same value that
        ' Controlla validated.
        GUIDUI = CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Only reloads the fields for the new selection. Values are stored only in Registra, which
        ' runs from Controlla and MostraPersona.
        MostraDatiUI()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblArchivioAnag.LinkClicked
        On Error Resume Next


        ' After the archive editor closes, the building's person data and every person combo are
        ' reloaded so that edits or new entries show up.
        helperPersone.MostraRicercaEModificaAnagrafica(True)

        edificio.RicaricaAnagrafiche()
        Me.RicaricaCombo()


    End Sub


    Private Sub lblProprietario_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProprietario.LinkClicked
        MostraPersona(cmbProprietario)
    End Sub

    Private Sub lblresponsabile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblresponsabile.LinkClicked
        MostraPersona(cmbResponsabile)
    End Sub

    Private Sub lblAmministratore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAmministratore.LinkClicked
        MostraPersona(cmbAmministratore)
    End Sub

    Private Sub lblCertificatore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblCertificatore.LinkClicked
        MostraPersona(cmbCertificatore)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shows an explanatory message built from two resource strings, using the info icon set on
        ' this button in initForm.
        MsgBox(My.Resources.Resources._Condominio_selezionare_Unità_ & vbNewLine & My.Resources.Resources._Edificio_isolato_ad_es_villet, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProprietario2.LinkClicked
        MostraPersona(cmbProprietario2)
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProprietario3.LinkClicked
        MostraPersona(cmbProprietario3)
    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProprietario4.LinkClicked
        MostraPersona(cmbProprietario4)
    End Sub

    Private Sub tabcontroladv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged


        ' The FER control is built only when its tab is first opened, not at load time.
        If TabControlAdv1.SelectedTab Is TabFERSuAltriEd Then
            InitFER()
        End If

    End Sub

#Region "Private Function"
    ''' <summary>
    ''' Fills the fixed combos, builds the unit list and then trims the layout. Item order matters
    ''' because indices are stored: the cmbAnnoCostruzione index goes into
    ''' prog.AnnoCostruzione_Intervallo, and ComboBoxEx1 index 0/1/2 maps to OggettoAttestato 1/3/2.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' Index 0 means "use the construction year". Indices 1 to 7 are the period ranges in
        ' ascending order.
        cmbAnnoCostruzione.Items.Add("Usa anno di costruzione")
        cmbAnnoCostruzione.Items.Add("Prima del 1930")
        cmbAnnoCostruzione.Items.Add("1930-1945")
        cmbAnnoCostruzione.Items.Add("1946-1960")
        cmbAnnoCostruzione.Items.Add("1961-1976")
        cmbAnnoCostruzione.Items.Add("1977-1992")
        cmbAnnoCostruzione.Items.Add("1993-2006")
        cmbAnnoCostruzione.Items.Add("Dopo il 2006")
        cmbAnnoCostruzione.SelectedIndex = 0

        Button1.Image = Archivi.My.Resources.Resources.info_pdf_16
        cmbTipoCertificatore.Items.Clear()
        ' Order Ente_OrganismoPubblico, TecnicoAbilitato, EnergyManager. Elsewhere in this form,
        ' index 1 is forced, which selects TecnicoAbilitato.
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico))
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato))
        cmbTipoCertificatore.Items.Add(Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(Archivi.clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager))

        ComboBoxEx1.Items.Add("Intero edificio")
        ComboBoxEx1.Items.Add("Unità immobiliare")
        ComboBoxEx1.Items.Add("Gruppo di unità immobiliari")
        ComboBoxEx1.SelectedIndex = 1

        cmbUI.Items.Clear()
        Dim elemento As clElementoComboInfoAggiuntiva
        ' One entry per unit, with the unit GUID kept in InfoAggiuntiva. MostraDatiUI and Registra
        ' use that GUID to find the unit again.
        For index = 0 To edificio.UnitàImmobiliari.Count - 1
            elemento = New clElementoComboInfoAggiuntiva
            elemento.InfoAggiuntiva = edificio.UnitàImmobiliari(index).GUID
            elemento.Text = edificio.UnitàImmobiliari(index).Nome
            cmbUI.Items.Add(elemento)
        Next
        ' The "all units" entry carries the building GUID, which MostraDatiUI, Registra and
        ' Controlla test to tell whole-building mode from single-unit mode.
        elemento = New clElementoComboInfoAggiuntiva
        elemento.InfoAggiuntiva = edificio.GUID
        elemento.Text = "Tutte le unità immobiliari"
        If edificio.CENTRALIZZATO_Riscaldamento Then
            ' Example: with SoloCERTIFICAZIONE True, SuperBonus False and ServizioEnergia False,
            ' the condition is False and the entry is left out. Setting ServizioEnergia to True
            ' adds it again.
            If Not (prog.SoloCERTIFICAZIONE AndAlso Not prog.SuperBonus) OrElse prog.ServizioEnergia Then
                cmbUI.Items.Add(elemento) 'a richiesta potrebbe essere disattivato
            End If
        End If
        ' Preselects the entry whose GUID matches the one set by the caller. Changing
        ' SelectedIndex also raises SelectedIndexChanged, which loads that entry's data.
        If GUIDUI <> "" Then
            For index = 0 To cmbUI.Items.Count - 1
                If CType(cmbUI.Items(index), clElementoComboInfoAggiuntiva).InfoAggiuntiva = GUIDUI Then
                    cmbUI.SelectedIndex = index
                    Exit For
                End If
            Next
        End If
        ' Falls back to the first entry. If cmbUI is empty, this assignment fails and On Error
        ' Resume Next skips it.
        If cmbUI.SelectedIndex = -1 Then cmbUI.SelectedIndex = 0
        ' Outside certification-only projects, the note tabs are removed and every person,
        ' certifier and object field is disabled.
        If Not prog.SoloCERTIFICAZIONE Then
            TabControlAdv1.TabPages.Remove(TabNoteInvolucro)
            TabControlAdv1.TabPages.Remove(TabNoteImpianto)
            TabControlAdv1.TabPages.Remove(TabNoteFER)
            TabControlAdv1.TabPages.Remove(TabInfoAggiuntive)

            cmbProprietario.Enabled = False
            cmbProprietario2.Enabled = False
            cmbProprietario3.Enabled = False
            cmbProprietario4.Enabled = False
            cmbAmministratore.Enabled = False
            cmbResponsabile.Enabled = False
            cmbTipoCertificatore.Enabled = False
            cmbCertificatore.Enabled = False
            ComboBoxEx1.Enabled = False
            txtnumunita.Enabled = False
            lblProprietario2.Enabled = False
            lblProprietario3.Enabled = False
            lblProprietario4.Enabled = False
            lblProprietario.Enabled = False
            lblAmministratore.Enabled = False
            lblCertificatore.Enabled = False
            lblresponsabile.Enabled = False
            Label2.Enabled = False
            Label8.Enabled = False
        End If
        ' The person combos and their links are hidden in every case. MostraDatiUI and Registra
        ' still read and write their IDs.
        cmbProprietario.Visible = False
        cmbProprietario2.Visible = False
        cmbProprietario3.Visible = False
        cmbProprietario4.Visible = False
        cmbAmministratore.Visible = False
        cmbResponsabile.Visible = False
        cmbCertificatore.Visible = False


        cmbProprietario.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROPRIETARIO
        cmbProprietario2.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROPRIETARIO
        cmbProprietario3.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROPRIETARIO
        cmbProprietario4.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.PROPRIETARIO
        cmbAmministratore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.AMMINISTRATORE
        cmbResponsabile.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Responsabile
        cmbCertificatore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.CERTIFICATORE

        lblProprietario.Visible = False
        lblProprietario2.Visible = False
        lblProprietario3.Visible = False
        lblProprietario4.Visible = False
        lblAmministratore.Visible = False
        lblresponsabile.Visible = False
        lblCertificatore.Visible = False
        lblFacoltativo.Visible = False
        lblArchivioAnag.Visible = False
        ' The Contains guard is needed because these tabs may already have been removed in the
        ' branch above.
        If TabControlAdv1.TabPages.Contains(TabNoteInvolucro) Then TabControlAdv1.TabPages.Remove(TabNoteInvolucro)
        If TabControlAdv1.TabPages.Contains(TabNoteImpianto) Then TabControlAdv1.TabPages.Remove(TabNoteImpianto)
        If TabControlAdv1.TabPages.Contains(TabNoteFER) Then TabControlAdv1.TabPages.Remove(TabNoteFER)
        If TabControlAdv1.TabPages.Contains(TabInfoAggiuntive) Then TabControlAdv1.TabPages.Remove(TabInfoAggiuntive)
        If prog.SoloCERTIFICAZIONE Then
            If TabControlAdv1.TabPages.Contains(TabFERSuAltriEd) Then TabControlAdv1.TabPages.Remove(TabFERSuAltriEd)
        End If

        ' Shrinks the tab control and the form to the reduced layout. The form is moved down 119
        ' pixels on screen.
        TabControlAdv1.Height = 205
        Me.Height = 353
        Me.Location = New Point(Me.Location.X, Me.Location.Y + 119)

    End Sub
    Private Sub InitFER()
        On Error Resume Next
        ' The Nothing check keeps the control from being created and added twice when the tab is
        ' selected again.
        If ctrFER Is Nothing Then

            ctrFER = New ctrCENED_FER
            ctrFER.Dock = DockStyle.Fill
            TabFERSuAltriEd.Controls.Add(ctrFER)
            ctrFER.New_Load()

        End If

    End Sub


    Private Function Controlla()
        On Error Resume Next
        ' Registra runs first, so the checks below read the values just copied from the controls,
        ' such as the owner IDs in the unit's Dati_Aggiuntivi.
        Registra()

        GUIDUI = CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Dim warning As New List(Of String)
        cmbTipoCertificatore.SelectedIndex = 1

        ' A certifier record marked as a company (Impresa) is rejected, with focus moved back to
        ' the certifier combo.
        If cmbCertificatore.Enabled AndAlso cmbCertificatore.ID > 0 Then
            Dim anag = cmbCertificatore.AnagraficaSelezionata
            If anag IsNot Nothing Then
                If anag.Impresa Then
                    MsgBox(My.Resources.Resources.Il_certificatore_non_può_esser, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    cmbCertificatore.Focus()
                    Return False
                End If
            End If
        End If


        ' The comparison relies on the exact text added for the "all units" entry in initForm.
        If cmbUI.Text = "Tutte le unità immobiliari" Then
            EsportaSsoloUI = False
        Else
            EsportaSsoloUI = True
        End If

        ' This shared value, together with UI set below, is the state that the
        ' CENED20.ClCENED_Plus_2_0 checks read.
        CENED20.ClCENED_Plus_2_0.EsportaSoloUI = EsportaSsoloUI



        Dim num As Integer

        If GUIDUI = edificio.GUID Then 'tutta


            ' In whole-building mode, only the first unit is passed to Controllo. The unit count
            ' is then taken from the building.
            For i = 0 To 0
                CENED20.ClCENED_Plus_2_0.UI = edificio.UnitàImmobiliari(i)
                If Not CENED20.ClCENED_Plus_2_0.Controllo(prog, warning, True) Then Return False
            Next
            num = edificio.UnitàImmobiliari.Count
        Else
            ' In single-unit mode, the unit is looked up by its GUID and checked. The number of
            ' units comes from the numeric field instead.
            CENED20.ClCENED_Plus_2_0.UI = edificio.UnitàImmobiliari.Find(GUIDUI)
            If Not CENED20.ClCENED_Plus_2_0.Controllo(prog, warning, True) Then Return False
            Dim proprietario, proprietario2, proprietario3, proprietario4 As Boolean
            proprietario = CENED20.ClCENED_Plus_2_0.UI.Dati_Aggiuntivi.IdProprietario > 0
            proprietario2 = CENED20.ClCENED_Plus_2_0.UI.Dati_Aggiuntivi.IdProprietario2 > 0
            proprietario3 = CENED20.ClCENED_Plus_2_0.UI.Dati_Aggiuntivi.IdProprietario3 > 0
            proprietario4 = CENED20.ClCENED_Plus_2_0.UI.Dati_Aggiuntivi.IdProprietario4 > 0
            ' Owners must be filled in order. Example: owner 3 set while owner 2 is 0 is rejected,
            ' and owner 4 needs both 2 and 3. Owner 1 is not checked.
            If proprietario3 And Not proprietario2 Then
                MsgBox(My.Resources.Resources.Compila_in_sequenza_corretta_i, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Return False
            End If
            If proprietario4 And (Not proprietario3 Or Not proprietario2) Then
                MsgBox(My.Resources.Resources.Compila_in_sequenza_corretta_i, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Return False
            End If
            num = CType(txtnumunita.Value, Integer)
        End If

        If num <= 0 Then
            MsgBox(My.Resources.Resources.Il_numero_di_unità_immobiliari, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txtnumunita.Focus()
            Return False
        End If

        Dim comunecatastale As Integer
        ' The text is converted implicitly to Integer. A non-numeric value raises an error that is
        ' skipped, so comunecatastale keeps its initial 0 and is rejected below.
        comunecatastale = txtComuneCatastale.Text




        If comunecatastale <= 0 Then
            MsgBox(My.Resources.Resources.Il_valore_del_comune_catastale, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txtComuneCatastale.Focus()
            Return False
        End If

        If prog.SoloCERTIFICAZIONE Then

            ' For certification-only projects with ServizioEnergia, the object cannot be index 1
            ' ("Unità immobiliare").
            If prog.ServizioEnergia And ComboBoxEx1.SelectedIndex = 1 Then
                MsgBox(My.Resources.Resources.L_oggetto_dell_attestato_deve_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                ComboBoxEx1.Focus()
                Return False
            End If
        End If
        ' A single-unit export cannot have "Gruppo di unità immobiliari" (index 2) as its object.
        If EsportaSsoloUI = True AndAlso ComboBoxEx1.SelectedIndex = 2 Then
            MsgBox("L'oggetto dell'attestato non può essere 'Gruppo di unità immobiliari' nel caso di calcolo di singola unità", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            ComboBoxEx1.Focus()
            Return False
        End If


        ' A True result stops the confirmation. No message is shown from this form in that case.
        If CENED20.ClCENED_Plus_2_0.Controllo_FintoMistoPerTuttaria() Then Return False

        If Not ControllaRipartizioneSI() Then Return False

        ' The FER data is validated and saved only if its tab was opened. On failure, that tab is
        ' brought to the front.
        If ctrFER IsNot Nothing Then

            If ctrFER.Controlla() Then
                ctrFER.Registra()
            Else
                Me.TabControlAdv1.SelectedTab = TabFERSuAltriEd
                Return False
            End If

        End If

        Return True
    End Function
    ''' <summary>
    ''' Checks that every centralized plant serving the exported unit has a consistent distribution
    ''' setup. It returns False only when the user chooses to go back and edit.
    ''' </summary>
    Private Function ControllaRipartizioneSI() As Boolean
        On Error Resume Next
        ' Nothing is checked for buildings with fewer than two units or when all units are
        ' exported.
        If edificio.UnitàImmobiliari.Count < 2 OrElse Not EsportaSsoloUI Then Return True
        Dim collCent = edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        Dim collCentAttiveUI As New List(Of String)
        ' Keeps only the active plants that serve the selected unit, identified by GUID, so the
        ' second loop can skip the rest.
        For index = 0 To collCent.Count - 1
            If EsportaSsoloUI Then
                If Not CENED20.ClCENED_Plus_2_0.CentraleServeUI(GUIDUI, collCent(index), prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO") Then Continue For
            End If

            collCentAttiveUI.Add(collCent(index).GUID)
        Next
        Dim attivo_con_rip As Boolean
        Dim attivo_senza_rip As Boolean
        Dim attivo_Senza_Dati As Boolean
        Dim attivo_driverSenza As Boolean
        Dim attivo_centraleSenza As Boolean
        Dim attivo_diversi As Boolean
        For index = 0 To collCent.Count - 1
            If Not collCentAttiveUI.Contains(collCent(index).GUID) Then Continue For
            Dim centrale = collCent(index)
            ' flagCENTR is the plant's own distribution flag. For each centralized service it
            ' handles (heating, hot water, cooling), it is compared with the matching system's
            ' RipartizioneAutomaticaCENED flag.
            Dim flagCENTR = centrale.RipartisciImpianto
            If Not prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso edificio.CENTRALIZZATO_Riscaldamento AndAlso centrale.Serve_H Then
                Dim flagCENTR_driver = CType(edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED
                If flagCENTR_driver Then
                    attivo_con_rip = True
                Else
                    attivo_senza_rip = True
                End If
                ' Both flags off sets attivo_Senza_Dati. Plant on with system off sets
                ' attivo_driverSenza. Plant off with system on sets attivo_centraleSenza.
                If flagCENTR = False AndAlso flagCENTR_driver = False Then
                    attivo_Senza_Dati = True
                End If
                If flagCENTR = True AndAlso flagCENTR_driver = False Then
                    attivo_driverSenza = True
                End If
                If flagCENTR = False AndAlso flagCENTR_driver = True Then
                    attivo_centraleSenza = True
                End If
            End If

            If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso edificio.CENTRALIZZATO_ACS AndAlso centrale.Serve_W Then
                Dim flagCENTR_driver = CType(edificio.SistemiImpiantistici_W.Find(centrale.GUID_SI_W), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED
                If flagCENTR_driver Then
                    attivo_con_rip = True
                Else
                    attivo_senza_rip = True
                End If
                If flagCENTR = False AndAlso flagCENTR_driver = False Then
                    attivo_Senza_Dati = True
                End If
                If flagCENTR = True AndAlso flagCENTR_driver = False Then
                    attivo_driverSenza = True
                End If
                If flagCENTR = False AndAlso flagCENTR_driver = True Then
                    attivo_centraleSenza = True
                End If

            End If

            If Not prog.EdificioNonDotatoDiImpianto_RAFF_2013 AndAlso edificio.CENTRALIZZATO_Raffrescamento AndAlso centrale.Serve_C Then
                Dim flagCENTR_driver = CType(edificio.SistemiImpiantistici_C.Find(centrale.GUID_SI_C), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED
                If flagCENTR_driver Then
                    attivo_con_rip = True
                Else
                    attivo_senza_rip = True
                End If
                If flagCENTR = False AndAlso flagCENTR_driver = False Then
                    attivo_Senza_Dati = True
                End If
                If flagCENTR = True AndAlso flagCENTR_driver = False Then
                    attivo_driverSenza = True
                End If
                If flagCENTR = False AndAlso flagCENTR_driver = True Then
                    attivo_centraleSenza = True
                End If
            End If

        Next
        ' True only when some plant has its flag off while its system is on, and some other
        ' service has a system without automatic distribution. Example: heating plant off/system
        ' on plus hot water system off gives True.
        attivo_diversi = If(Not attivo_centraleSenza, False, attivo_senza_rip)


        Dim Message = "Attenzione! Hai inserito un impianto centralizzato?" & HTML_BreakLine
        Dim LBLprosegui = "Prosegui senza modifiche"
        Dim LBLripartisci = "Attiva la ripartizione"
        ' The cases are tested in this order, and each returns, so only one message is shown. For
        ' the "edit" dialogs, a Cancel result lets the export go on and any other result stops it.
        If attivo_Senza_Dati Then
            Message &= "Per calcolare correttamente devi indicare un metodo di ripartizione adatto: torna nella sezione Generatori, scegli la centrale e seleziona la voce <i>Ripartisci impianto in base al Volume Lordo</i>. Ricordati: il volume lordo da inserire è quello dell’intero edificio!"
            Using frm = New RensaTra.Controlli.LogicalMsgBox(Message, My.Resources.Modifica, LBLprosegui, 0)
                If frm.ShowDialog(Me) = DialogResult.Cancel Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
        ' Here the user can turn on automatic distribution through RipartisciSI. Either answer
        ' lets the export continue.
        If attivo_driverSenza OrElse attivo_diversi Then
            Message &= "Forse hai dimenticato di ripartire le tubazioni e gli ausiliari di distribuzione."
            Using frm = New RensaTra.Controlli.LogicalMsgBox(Message, LBLripartisci, LBLprosegui, 0)
                If frm.ShowDialog(Me) = DialogResult.OK Then RipartisciSI()
            End Using
            Return True
        End If

        If attivo_centraleSenza Then
            Message &= "Per calcolare correttamente devi indicare un metodo di ripartizione adatto: torna nella sezione Generatori, scegli la centrale e seleziona la voce <i>Ripartisci impianto in base al Volume Lordo</i>. Ricordati: il volume lordo da inserire è quello dell’intero edificio!"
            Using frm = New RensaTra.Controlli.LogicalMsgBox(Message, My.Resources.Modifica, LBLprosegui, 0)
                If frm.ShowDialog(Me) = DialogResult.Cancel Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End If
        Return True


    End Function
    ''' <summary>
    ''' Sets RipartizioneAutomaticaCENED to True on each heating, hot water and cooling system of
    ''' the active plants that serve the unit. The plants are filtered the same way as in
    ''' ControllaRipartizioneSI, and the project data is changed in place.
    ''' </summary>
    Private Sub RipartisciSI()
        On Error Resume Next

        Dim collCent = edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        For index = 0 To collCent.Count - 1
            If EsportaSsoloUI Then
                If Not CENED20.ClCENED_Plus_2_0.CentraleServeUI(GUIDUI, collCent(index), prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO") Then Continue For
            End If
            Dim centrale = collCent(index)
            If Not prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso edificio.CENTRALIZZATO_Riscaldamento AndAlso centrale.Serve_H Then
                CType(edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED = True
            End If

            If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso edificio.CENTRALIZZATO_ACS AndAlso centrale.Serve_W Then
                CType(edificio.SistemiImpiantistici_W.Find(centrale.GUID_SI_W), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED = True
            End If

            If Not prog.EdificioNonDotatoDiImpianto_RAFF_2013 AndAlso edificio.CENTRALIZZATO_Raffrescamento AndAlso centrale.Serve_C Then
                CType(edificio.SistemiImpiantistici_C.Find(centrale.GUID_SI_C), Archivi.cl_SistemaImpiantistico).RipartizioneAutomaticaCENED = True
            End If


        Next


    End Sub
    ''' <summary>
    ''' Reloads each person combo from the database after an edit, so the combos show current
    ''' records.
    ''' </summary>
    Private Sub RicaricaCombo()
        On Error Resume Next

        cmbCertificatore.RefreshDB()
        cmbAmministratore.RefreshDB()
        cmbResponsabile.RefreshDB()
        cmbProprietario.RefreshDB()
        cmbProprietario2.RefreshDB()
        cmbProprietario3.RefreshDB()
        cmbProprietario4.RefreshDB()
    End Sub
    Private Sub Mostra()
        On Error Resume Next

        ' Indices follow the cmbAnnoCostruzione item order set in initForm.
        cmbAnnoCostruzione.SelectedIndex = prog.AnnoCostruzione_Intervallo

        ' A stored certifier ID is applied only when positive, so a new project keeps the combo's
        ' own selection.
        If prog.IDTecnicoCertificatore > 0 Then cmbCertificatore.ID = prog.IDTecnicoCertificatore


        MostraDatiUI()

        cmbTipoCertificatore.Text = Archivi.clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(prog.TipoCertificatore)
        ' Inverse of the mapping in Registra: OggettoAttestato 1, 3 and 2 select indices 0, 1 and
        ' 2.
        Select Case prog.OggettoAttestato
            Case 1 : ComboBoxEx1.SelectedIndex = 0
            Case 3 : ComboBoxEx1.SelectedIndex = 1
            Case 2 : ComboBoxEx1.SelectedIndex = 2
        End Select
        ' An empty or non-numeric cadastral code is replaced with the ISTAT code of the project's
        ' municipality before it is shown.
        If prog.ComuneCatastale = "" OrElse Not IsNumeric(prog.ComuneCatastale) Then prog.ComuneCatastale = prog.istanzaComune.Istat

        txtComuneCatastale.Text = prog.ComuneCatastale

        cmbTipoCertificatore.SelectedIndex = 1
        cmbTipoCertificatore.Visible = False

        ' The extra document option is offered only for Milano projects that are not
        ' certification-only and not a trial. Otherwise it is unchecked, and its visibility
        ' follows isLogicalInterno.
        If prog.Comune = "Milano" AndAlso Not prog.SoloCERTIFICAZIONE AndAlso Not IsProva() Then
            chkAbilitaTXT.Text = "Prepara i documenti per UCREdil (aumenta i tempi di calcolo)"
            chkAbilitaTXT.Checked = AbilitaSalvataggioTXT()
            chkAbilitaTXT.Visible = True
        Else
            chkAbilitaTXT.Checked = False
            chkAbilitaTXT.Visible = isLogicalInterno(False)
        End If

    End Sub
    ''' <summary>
    ''' Loads the person IDs and notes from prog in whole-building mode, or from the selected unit's
    ''' Dati_Aggiuntivi otherwise.
    ''' </summary>
    Private Sub MostraDatiUI()
        On Error Resume Next
        GUIDUI = CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva

        If GUIDUI = edificio.GUID Then
            cmbAmministratore.ID = prog.IDAmministratore
            cmbProprietario.ID = prog.IDProprietario
            cmbProprietario2.ID = prog.IDProprietario2
            cmbProprietario3.ID = prog.IDProprietario3
            cmbProprietario4.ID = prog.IDProprietario4
            cmbResponsabile.ID = prog.IdResponsabile

            txtNote_APE.Text = prog.NoteAPE
            txtNote_Fer.Text = prog.NoteFER
            txtNote_Impianto.Text = prog.NoteImpianto
            txtNote_Involucro.Text = prog.NoteInvolucro

            ' In whole-building mode, the count is the number of units. For a single unit, it is
            ' the value stored in the project.
            txtnumunita.Value = edificio.UnitàImmobiliari.Count
        Else
            Dim uit = edificio.UnitàImmobiliari.Find(GUIDUI)
            cmbAmministratore.ID = uit.Dati_Aggiuntivi.idAmministratore
            cmbProprietario.ID = uit.Dati_Aggiuntivi.IdProprietario
            cmbProprietario2.ID = uit.Dati_Aggiuntivi.IdProprietario2
            cmbProprietario3.ID = uit.Dati_Aggiuntivi.IdProprietario3
            cmbProprietario4.ID = uit.Dati_Aggiuntivi.IdProprietario4
            cmbResponsabile.ID = uit.Dati_Aggiuntivi.IdResponsabile


            txtNote_APE.Text = uit.Dati_Aggiuntivi.NoteAPE
            txtNote_Fer.Text = uit.Dati_Aggiuntivi.NoteFER
            txtNote_Impianto.Text = uit.Dati_Aggiuntivi.NoteImpianto
            txtNote_Involucro.Text = uit.Dati_Aggiuntivi.NoteInvolucro

            txtnumunita.Value = prog.APE2015_NumeroUnitaImmobiliari
        End If
    End Sub
    ''' <summary>
    ''' Mirror of Mostra and MostraDatiUI. It writes to prog or to the selected unit, then sets
    ''' EsportaSsoloUI from the cmbUI text.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        ' Only a positive certifier ID is stored, so an empty selection keeps the previous
        ' certifier.
        If cmbCertificatore.ID > 0 Then prog.IDTecnicoCertificatore = cmbCertificatore.ID

        prog.AnnoCostruzione_Intervallo = cmbAnnoCostruzione.SelectedIndex

        If cmbUI.SelectedItem IsNot Nothing Then GUIDUI = CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva

        If GUIDUI = edificio.GUID Then
            ' A negative combo ID leaves the stored value unchanged, while 0 or more is written.
            If cmbAmministratore.ID >= 0 Then prog.IDAmministratore = cmbAmministratore.ID
            If cmbProprietario.ID >= 0 Then prog.IDProprietario = cmbProprietario.ID
            If cmbProprietario2.ID >= 0 Then prog.IDProprietario2 = cmbProprietario2.ID
            If cmbProprietario3.ID >= 0 Then prog.IDProprietario3 = cmbProprietario3.ID
            If cmbProprietario4.ID >= 0 Then prog.IDProprietario4 = cmbProprietario4.ID
            If cmbResponsabile.ID >= 0 Then prog.IdResponsabile = cmbResponsabile.ID

            prog.NoteAPE = txtNote_APE.Text
            prog.NoteFER = txtNote_Fer.Text
            prog.NoteImpianto = txtNote_Impianto.Text
            prog.NoteInvolucro = txtNote_Involucro.Text
        Else
            Dim uit = edificio.UnitàImmobiliari.Find(GUIDUI)
            If cmbAmministratore.ID >= 0 Then uit.Dati_Aggiuntivi.idAmministratore = cmbAmministratore.ID
            If cmbProprietario.ID >= 0 Then uit.Dati_Aggiuntivi.IdProprietario = cmbProprietario.ID
            If cmbProprietario2.ID >= 0 Then uit.Dati_Aggiuntivi.IdProprietario2 = cmbProprietario2.ID
            If cmbProprietario3.ID >= 0 Then uit.Dati_Aggiuntivi.IdProprietario3 = cmbProprietario3.ID
            If cmbProprietario4.ID >= 0 Then uit.Dati_Aggiuntivi.IdProprietario4 = cmbProprietario4.ID
            If cmbResponsabile.ID >= 0 Then uit.Dati_Aggiuntivi.IdResponsabile = cmbResponsabile.ID

            uit.Dati_Aggiuntivi.NoteAPE = txtNote_APE.Text
            uit.Dati_Aggiuntivi.NoteFER = txtNote_Fer.Text
            uit.Dati_Aggiuntivi.NoteImpianto = txtNote_Impianto.Text
            uit.Dati_Aggiuntivi.NoteInvolucro = txtNote_Involucro.Text
        End If

        prog.TipoCertificatore = Archivi.clProgetto.DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE(cmbTipoCertificatore.Text)

        ' ComboBoxEx1 indices 0, 1 and 2 are stored as OggettoAttestato 1, 3 and 2, matching the
        ' mapping read back in Mostra.
        Select Case ComboBoxEx1.SelectedIndex
            Case 0 : prog.OggettoAttestato = 1
            Case 1 : prog.OggettoAttestato = 3
            Case 2 : prog.OggettoAttestato = 2
        End Select
        ' Stored as typed. Controlla rejects values that do not give a positive integer.
        prog.ComuneCatastale = txtComuneCatastale.Text

        prog.APE2015_NumeroUnitaImmobiliari = txtnumunita.Value

        If cmbUI.Text = "Tutte le unità immobiliari" Then
            EsportaSsoloUI = False
        Else
            EsportaSsoloUI = True
        End If


    End Sub

    ''' <summary>
    ''' Registra runs first so the current selections are stored before RicaricaCombo reloads the
    ''' combos after editing. An ID of 0 or less only shows a "select an element" message.
    ''' </summary>
    Private Sub MostraPersona(cmb As Archivi.Lookup.ComboAnagrafica)
        On Error Resume Next
        Registra()

        Dim idAnagrafica = cmb.ID

        If idAnagrafica <= 0 Then
            MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        helperPersone.ModificaAnagrafica(idAnagrafica)
        RicaricaCombo()
    End Sub
#End Region


End Class
