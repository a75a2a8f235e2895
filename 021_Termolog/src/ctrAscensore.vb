' Edits a single Archivi.Ascensore record inside a user control: it fills the combo boxes from
' enums, copies the record into the controls, and writes the controls back after validation. A
' DataChangeListener watches TableLayoutPanel1 and is suspended during each programmatic fill, so
' only user edits set the modified flag. The expected order is the constructor, then setting
' Ascensore (or leaving it Nothing for a new record), then New_Load, and later Registra to save.
' Event handlers keep dependent controls consistent, and abilitaTxtInverter decides whether the
' inverter energy can be typed by hand.
Imports RensaTra

Public Class ctrAscensore

    Public Property Ascensore As Archivi.Ascensore

    Private pModificato As Boolean

    ''' <summary>
    ''' Restituisce o imposta il flag di modifica.
    ''' </summary>
    ''' <returns>True se i dati sono stati modificati, false altrimenti.</returns>
    Public Property Modificato As Boolean
        Get
            ' Without a listener the control always reports unmodified; otherwise it is modified
            ' if the listener saw a change or the flag was set by hand.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
            ' Clearing the flag also resets the listener, so the current control values become the
            ' new unmodified state.
            If Not value Then
                dataListener.ResetListener()
            End If
        End Set
    End Property

    'LISTENER PER GESTIRE LE MODIFICHE SUI CONTROLLI DEL FORM
    Private WithEvents dataListener As Controlli.DataChangeListener

    ''' <summary>
    ''' Holds the full enum descriptions in the same order as the cmbDestinazioneUso items, so a
    ''' SelectedIndex can look up the complete text for tooltips and message boxes.
    ''' </summary>
    Dim destUso As New List(Of String)
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        dataListener = New Controlli.DataChangeListener
        ' The listener is suspended while initForm fills the combos, so these programmatic changes
        ' are not counted as user edits.
        dataListener.RegistraControllo(TableLayoutPanel1)
        dataListener.SospendiListener()
        initForm()
        dataListener.AttivaListener()
    End Sub
    Private Sub initForm()
        On Error Resume Next

        Dim nam As String
        Dim maxw As Integer = 0
        PictureBox1.Image = Archivi.My.Resources.ascensore_24

        cmbDestinazioneUso.BeginUpdate()
        cmbDestinazioneUso.Items.Clear()
        ' GetValues returns values sorted by their underlying value, and Mostra and Registra cast
        ' between SelectedIndex and the enum, so each combo relies on its enum values running 0,
        ' 1, 2 and so on.
        For Each value As Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE In [Enum].GetValues((New Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE).GetType)
            nam = Archivi.Globale.GetEnumDescription(value)
            destUso.Add(nam)
            ' The combo shows only the text before the first comma, while destUso keeps the whole
            ' description.
            cmbDestinazioneUso.Items.Add(nam.Split(","c)(0))
            ' The drop-down is sized to the widest full description plus 10 pixels, even though
            ' the items show only the shortened text.
            maxw = Math.Max(maxw, TextRenderer.MeasureText(nam, cmbDestinazioneUso.Font).Width)
        Next
        cmbDestinazioneUso.DropDownWidth = maxw + 10
        cmbDestinazioneUso.EndUpdate()

        cmbTipoAscensore.BeginUpdate()
        cmbTipoAscensore.Items.Clear()
        For Each valore As Archivi.Ascensore.E_TIPOLOGIA In [Enum].GetValues((New Archivi.Ascensore.E_TIPOLOGIA).GetType)
            cmbTipoAscensore.Items.Add(Archivi.Globale.GetEnumDescription(valore))
        Next
        cmbTipoAscensore.EndUpdate()

        cmbNumFermate.BeginUpdate()
        cmbNumFermate.Items.Clear()
        For Each valore As Archivi.Ascensore.E_NUMERO_FERMATE In [Enum].GetValues((New Archivi.Ascensore.E_NUMERO_FERMATE).GetType)
            cmbNumFermate.Items.Add(Archivi.Globale.GetEnumDescription(valore))
        Next
        cmbNumFermate.EndUpdate()

        cmbTipologia.BeginUpdate()
        cmbTipologia.Items.Clear()
        For Each valore As Archivi.Ascensore.E_TIPOLOGIA_COMANDO In [Enum].GetValues((New Archivi.Ascensore.E_TIPOLOGIA_COMANDO).GetType)
            cmbTipologia.Items.Add(Archivi.Globale.GetEnumDescription(valore))
        Next
        cmbTipologia.EndUpdate()

        cmbFunzionamento.BeginUpdate()
        cmbFunzionamento.Items.Clear()
        For Each valore As Archivi.Ascensore.E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE In [Enum].GetValues((New Archivi.Ascensore.E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE).GetType)
            cmbFunzionamento.Items.Add(Archivi.Globale.GetEnumDescription(valore))
        Next
        cmbFunzionamento.EndUpdate()

        '/////////////////////////
        '/ INIZIALIZZAZIONE
        '/////////////////////////

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(TextBoxPotenza, 100000, 3, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(TextBoxAnno, 3000, 0, 1916)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtInverter, 100000, Strumenti.Formattazione.DecimaliW, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtNumCorse, 100000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCorsaMax, 1000, Strumenti.Formattazione.DecimaliL, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataImpianto, 100000, 0, 0)

        tipEnergia.SetMsgTip(Strumenti.Programma.File_Tooltip, "000113_Asc_EnergiaInverter", Strumenti.Programma.Folder_ImmaginiHelp)
        tipCorsamax.SetMsgTip(Strumenti.Programma.File_Tooltip, "000114_Asc_CorsaMax", Strumenti.Programma.Folder_ImmaginiHelp)
    End Sub

    Public Sub New_Load()
        ' Resetting before the suspended fill keeps a freshly loaded record from counting as
        ' modified once the listener is active again.
        dataListener.ResetListener()
        dataListener.SospendiListener()
        MostraUI()
        Mostra()
        dataListener.AttivaListener()
    End Sub

    Private Sub MostraUI()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        For Each UI As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            Dim Unita As New ListViewItem(UI.Nome)
            ' The GUID becomes the item key, so Mostra can find the item with Items.Find and GetUI
            ' can read the key back.
            Unita.Name = UI.GUID
            ListView1.Items.Add(Unita)
        Next

        ListView1.EndUpdate()

    End Sub

    Public Sub Mostra()
        On Error Resume Next
        If Ascensore Is Nothing Then
            ' A new record is created when none was assigned, and the single unit is preselected
            ' only when the building has exactly one.
            Ascensore = New Archivi.Ascensore

            'Include automaticamente la prima unità immobiliare
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                Ascensore.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
            End If
        End If

        TextBoxAnno.Value = Ascensore.AnnoInstallazione
        TextBoxAnno.Enabled = True

        TextBoxCodice.Text = Ascensore.CodiceCatasto
        TextBoxCodice.Enabled = True

        TextBoxPotenza.Value = Ascensore.Potenza
        TextBoxPotenza.Enabled = True

        txtNome.Text = Ascensore.Nome
        txtMarca.Text = Ascensore.Marca
        txtModello.Text = Ascensore.Modello
        ' Setting SelectedIndex fires cmbDestinazioneUso_SelectedIndexChanged, which also updates
        ' txtNumCorse, the tooltip and txtDestUso.
        cmbDestinazioneUso.SelectedIndex = Ascensore.DestinazioneUso

        cmbTipoAscensore.SelectedIndex = Ascensore.Tipologia
        cmbNumFermate.SelectedIndex = Ascensore.N_stop
        txtNumAscensori.Value = CDec(Ascensore.Nasc)
        chkArgano.Checked = IIf(Ascensore.PresenzaArgano = Archivi.Ascensore.E_ARGANO.CON_ARGANO, True, False)
        chkInverter.Checked = Ascensore.PresenzaInverter
        txtInverter.Value = Ascensore.EnergiaInverter
        ' A stored inverter energy of 0 is shown as 1.
        If txtInverter.Value = 0 Then txtInverter.Value = 1
        chkMassaBilanciamento.Checked = IIf(Ascensore.PresenzaMassaBilanciamento = Archivi.Ascensore.E_MASSA_BILANCIAMENTO.CON_MASSA, True, False)
        chkManovraCollettiva.Checked = Ascensore.ManovraCollettiva
        ' The number of runs is always recomputed from the destination of use, not read from the
        ' record, so whatever Registra stored in Cd_input is replaced on the next load.
        txtNumCorse.Value = Archivi.Ascensore.GetNumCorse(CType(cmbDestinazioneUso.SelectedIndex, Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE))
        txtCorsaMax.Value = Ascensore.h
        txtPortataImpianto.Value = Ascensore.P
        chkSpegnimentoIll.Checked = Ascensore.SpegimentoIlluminazioneInSosta
        cmbFunzionamento.SelectedIndex = Ascensore.TipologiaIlluminazione
        cmbTipologia.SelectedIndex = Ascensore.TipologiaComando

        ' GUID_UI is a pipe-joined list such as "g1|g2"; empty segments, including the single one
        ' from an empty string, are skipped.
        Dim GUIDStringSplit As String() = Ascensore.GUID_UI.Split("|"c)
        For index = 0 To GUIDStringSplit.Length - 1
            If GUIDStringSplit(index) = "" Then Continue For
            ' A stored GUID with no matching item makes Find return an empty array; the resulting
            ' error is passed over by On Error Resume Next, so that unit stays unchecked.
            ListView1.Items.Find(GUIDStringSplit(index), False)(0).Checked = True
        Next

        'Resetta stato al minimo
        abilitaTxtInverter()

    End Sub

    Public Function Registra() As Boolean
        ' If validation fails, nothing is written to the record.
        If Not Controlla() Then Return False
        Ascensore.AnnoInstallazione = CStr(TextBoxAnno.Value)
        Ascensore.CodiceCatasto = TextBoxCodice.Text
        Ascensore.Potenza = CDbl(TextBoxPotenza.Value)
        Ascensore.Nome = txtNome.Text
        Ascensore.Marca = txtMarca.Text
        Ascensore.Modello = txtModello.Text

        Ascensore.DestinazioneUso = CType(cmbDestinazioneUso.SelectedIndex, Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE)

        Ascensore.Tipologia = CType(cmbTipoAscensore.SelectedIndex, Archivi.Ascensore.E_TIPOLOGIA)
        Ascensore.N_stop = CType(cmbNumFermate.SelectedIndex, Archivi.Ascensore.E_NUMERO_FERMATE)
        Ascensore.Nasc = Convert.ToInt32(txtNumAscensori.Value)
        ' Checked is stored as CON_ARGANO and unchecked as GEARLESS (CON_MASSA/SENZA_MASSA). The same mapping is used for the
        ' counterweight.
        Ascensore.PresenzaArgano = CType(IIf(chkArgano.Checked, Archivi.Ascensore.E_ARGANO.CON_ARGANO, Archivi.Ascensore.E_ARGANO.GEARLESS), Archivi.Ascensore.E_ARGANO)
        Ascensore.PresenzaInverter = chkInverter.Checked
        Ascensore.EnergiaInverter = CDbl(txtInverter.Value)
        Ascensore.PresenzaMassaBilanciamento = CType(IIf(chkMassaBilanciamento.Checked, Archivi.Ascensore.E_MASSA_BILANCIAMENTO.CON_MASSA, Archivi.Ascensore.E_MASSA_BILANCIAMENTO.SENZA_MASSA), Archivi.Ascensore.E_MASSA_BILANCIAMENTO)
        Ascensore.ManovraCollettiva = chkManovraCollettiva.Checked
        ' The run count shown in txtNumCorse is stored as Cd_input.
        Ascensore.Cd_input = CInt(txtNumCorse.Value)
        Ascensore.h = CDbl(txtCorsaMax.Value)
        Ascensore.P = CDbl(txtPortataImpianto.Value)
        Ascensore.SpegimentoIlluminazioneInSosta = chkSpegnimentoIll.Checked
        Ascensore.TipologiaIlluminazione = CType(cmbFunzionamento.SelectedIndex, Archivi.Ascensore.E_TIPOLOGIA_ILLUMINAZIONE_ASCENSORE)
        Ascensore.TipologiaComando = CType(cmbTipologia.SelectedIndex, Archivi.Ascensore.E_TIPOLOGIA_COMANDO)
        Ascensore.GUID_UI = GetUI()
        ' After saving, the modified flag and the listener are cleared, so the saved values become
        ' the unmodified state.
        FlipModificato(False)
        Return True
    End Function

    Private Function GetUI() As String
        On Error Resume Next
        Dim UIList As New List(Of String)
        ' Collects the keys of checked items in list order; with "g1" and "g3" checked the result
        ' is "g1|g3", and with nothing checked it is an empty string.
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked Then
                UIList.Add(ListView1.Items(i).Name)
            End If
        Next
        If UIList.Count = 0 Then Return String.Empty
        Return String.Join("|", UIList)
    End Function

    Private Function Controlla() As Boolean
        On Error Resume Next
        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        ' An elevator must be assigned to at least one building unit before it can be saved.
        If GetUI() = "" Then
            MsgBox(My.Resources.Seleziona_almeno_una_unità_imm, MsgBoxStyle.Information, My.Resources.Attenzione)
            ListView1.Focus()
            Return False
        End If

        Return True
    End Function

    Public Sub FlipModificato(ByVal Valore As Boolean)
        ' While the listener is suspended, as during loading, requests to change the flag are
        ' ignored.
        If dataListener.IsSospeso = True Then Exit Sub
        'No data listener, perché fix a mano in ogni evento change e click.
        Modificato = Valore
    End Sub

#Region "GESTIONE GRAFICA"

    'Abilitazione manovra collettiva se numero ascensori >1 (impianto)
    Private Sub txtNumAscensori_ValueChanged(sender As Object, e As EventArgs) Handles txtNumAscensori.ValueChanged
        On Error Resume Next
        chkManovraCollettiva.Enabled = txtNumAscensori.Value > 1
    End Sub

    'Spegnimento illuminazione ascensore in sosta maschera
    Private Sub cmbIlluminazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
        ' Only lighting types from index 2 upward allow the switch-off-in-standby option; lower
        ' indexes also clear it so no hidden checked value is saved.
        chkSpegnimentoIll.Enabled = (cmbFunzionamento.SelectedIndex >= 2)
        If cmbFunzionamento.SelectedIndex < 2 Then chkSpegnimentoIll.Checked = False
    End Sub

    'Cambiamento combo destinazione uso
    Private Sub cmbDestinazioneUso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestinazioneUso.SelectedIndexChanged
        On Error Resume Next
        ' Changing the destination of use recomputes the number of runs and, through
        ' abilitaTxtInverter, whether the inverter energy can be edited.
        txtNumCorse.Value = Archivi.Ascensore.GetNumCorse(CType(cmbDestinazioneUso.SelectedIndex, Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE))
        ToolTip1.SetToolTip(cmbDestinazioneUso, destUso(cmbDestinazioneUso.SelectedIndex))
        txtDestUso.Text = cmbDestinazioneUso.Text
        abilitaTxtInverter()
    End Sub

    'Seleziona o deseleziona tutte le unità
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        Dim isCheck As Boolean
        ' LinkLabel1 checks every unit and LinkLabel2 unchecks every unit.
        If sender Is LinkLabel1 Then isCheck = True
        ListView1.BeginUpdate()
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = isCheck
        Next
        ListView1.EndUpdate()
    End Sub

    'Abilitazione campi potenza in base al tipo di ascensore
    Private Sub cmbTipoAscensore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoAscensore.SelectedIndexChanged
        ' Both boxes are disabled first and each case re-enables only what it allows, so an index
        ' outside 0 to 2 leaves both disabled.
        chkArgano.Enabled = False
        chkMassaBilanciamento.Enabled = False
        Select Case cmbTipoAscensore.SelectedIndex
            Case 0
                chkArgano.Enabled = True
                ' For type 0 without the option in chkArgano, the inverter is forced on.
                If chkArgano.Checked = False Then chkInverter.Checked = True

            Case 1
                chkArgano.Enabled = False
                ' Type 1 always stores CON_ARGANO, and the user cannot change it.
                chkArgano.Checked = True
                chkMassaBilanciamento.Enabled = True

            Case 2
                chkMassaBilanciamento.Enabled = True

        End Select
    End Sub

    Private Sub PictureBoxCombustibili_Click(sender As Object, e As EventArgs) Handles PictureBoxCombustibili.Click
        MsgBox(destUso(cmbDestinazioneUso.SelectedIndex), vbInformation, My.Resources.Destinazione_d_uso)
    End Sub

    Private Sub chkArgano_CheckedChanged(sender As Object, e As EventArgs) Handles chkArgano.CheckedChanged
        ' Clearing chkArgano while type 0 is selected turns the inverter on, keeping the same rule
        ' as in cmbTipoAscensore_SelectedIndexChanged.
        If cmbTipoAscensore.SelectedIndex = 0 And chkArgano.Checked = False Then chkInverter.Checked = True
    End Sub

    Private Sub chkInverter_CheckedChanged(sender As Object, e As EventArgs) Handles chkInverter.CheckedChanged
        ' Unchecking the inverter under type 0 without chkArgano checks it again at once, which
        ' runs this handler one more time.
        If cmbTipoAscensore.SelectedIndex = 0 And chkArgano.Checked = False Then chkInverter.Checked = True
        abilitaTxtInverter()
    End Sub

    'Abilita l'inserimento del Txt dell'Energia verificando tutte le condizioni
    Private Sub abilitaTxtInverter()
        ' Manual entry of inverter energy is possible only when IsLombardia is set; in every other
        ' case the field stays disabled.
        If Archivi.ClGlobal.prog.IsLombardia = True Then
            txtInverter.Enabled = chkInverter.Checked And abilitaUserInputInverter()
        Else
            txtInverter.Enabled = False
        End If
    End Sub

    'Indica lo stato del textbox (disabilitato/non editabile se = false, altrimenti editabile)
    Private Function abilitaUserInputInverter() As Boolean
        ' The capacity is first sorted into one of five bands, and the band together with the
        ' destination index decides whether the field is editable.
        Dim altezza As Byte = 1

        'Calcolo l'altezza
        If txtPortataImpianto.Value <= 400 Then
            altezza = 1
        ElseIf txtPortataImpianto.Value > 400 And txtPortataImpianto.Value <= 480 Then
            altezza = 2
        ElseIf txtPortataImpianto.Value > 480 And txtPortataImpianto.Value <= 800 Then
            altezza = 3
        ElseIf txtPortataImpianto.Value > 800 And txtPortataImpianto.Value <= 1000 Then
            altezza = 4
        ElseIf txtPortataImpianto.Value > 1000 Then
            altezza = 5
        End If

        'Solo h=2 è variabile
        Select Case cmbDestinazioneUso.SelectedIndex
            ' Example: capacity 450 gives band 2, so destination indexes 0 to 3 are editable;
            ' capacity 300 gives band 1, which is editable only for index 4 or for indexes 5 and
            ' 6.
            Case 0 To 3
                If altezza = 2 Then Return True
            Case 4
                If altezza = 1 Then Return True
            Case 5, 6
                If altezza >= 1 And altezza <= 4 Then Return True
            Case Else
                ' Combinations that match a case but fail its band test reach the final Return
                ' False below.
                Return False
        End Select

        'Gli altri casi = false
        '1° semestre, no per tariffa incentivante
        '2° semestre = si!
        Return False
    End Function

    Private Sub txtPortataImpianto_TextChanged(sender As Object, e As EventArgs) Handles txtPortataImpianto.TextChanged
        ' The check runs on every text change, so the editable state follows the capacity as it is
        ' typed.
        abilitaTxtInverter()
    End Sub

    'Apertura dialog prospetto 6
    Private Sub txtDestUso_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtDestUso.ButtonCustomClick
        On Error Resume Next
        Dim forma As New frmTrasporto_Prospetto6
        forma.Scelta = CType(cmbDestinazioneUso.SelectedIndex, Archivi.Ascensore.E_DESTINAZIONE_USO_ASCENSORE)
        If forma.ShowDialog() <> DialogResult.None Then
            ' Assigning the index fires cmbDestinazioneUso_SelectedIndexChanged, so the runs,
            ' tooltip and inverter state follow the dialog's choice.
            cmbDestinazioneUso.SelectedIndex = CInt(forma.Scelta)
        End If
        forma.Dispose()
    End Sub

#End Region

End Class
