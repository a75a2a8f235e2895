' A WinForms user control for editing one apartment (Appartamento) of a condominium, including its
' occupant, its owner and the building it belongs to. Mostra copies the apartment's fields into
' the controls. Registra validates them through Controlla and writes them back, and may move the
' apartment to another building of unCondominio. A DataChangeListener and the pModificato flag
' together track unsaved edits, and both are reset after a load and after a save. unCondominio,
' Appartamento and Edificio must be assigned before New_Load or Registra is called, because both
' read them.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Anagrafiche

Public Class ctrAppartamento

#Region "Eventi"

    ''' <summary>
    ''' Raised after btnNuovoEdificio_Click has added a building to unCondominio and refilled the
    ''' building combo.
    ''' </summary>
    Public Event NuovoEdificio(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised at the end of a successful Registra, carrying the GUID of the saved apartment.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
#End Region

#Region " Dichiarazioni "

    ''' <summary>
    ''' initForm docks each person control into its panel (occupant into PanelLocatario, owner into
    ''' PanelProprietario), and the Modified event of either one sets pModificato.
    ''' </summary>
    Friend WithEvents CtrPersonaOccupante As New ctrPersona() 'person control
    Friend WithEvents CtrPersonaProprietario As New ctrPersona() 'person control
    ''' <summary>
    ''' Holds the control that last received focus through the GotFocus handler, so Mostra and
    ''' SetFocus can return focus there. Because it is typed Object, calls such as Focus and
    ''' SelectAll on it are late-bound.
    ''' </summary>
    Private pLastControllo As Object 'Controllo sul quale iniziare il focus
    ''' <summary>
    ''' Supplies the building list for cmbEdificio, building lookup by GUID, and the check that
    ''' apartment codes are unique.
    ''' </summary>
    Public unCondominio As Condominio

#End Region

#Region " Proprietà "
    ''' <summary>
    ''' Oggetto per notificare se sono stati modificati dei dati rispetto a quando è stata aperta
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener 'Data change listener
    ''' <summary>
    ''' The record being edited; Mostra reads from it and Registra writes into it.
    ''' </summary>
    Private pAppartamento As Appartamento
    ''' <summary>
    ''' The building that currently holds the apartment; Registra replaces it when the apartment is
    ''' moved to another building.
    ''' </summary>
    Private pEdificio As Contabilizzazione.Edificio

#End Region

#Region " Properties "
    ''' <summary>
    ''' Records edits the listener does not report: the date, the type combo, the person controls,
    ''' the menu actions and the owner checkbox.
    ''' </summary>
    Private pModificato As Boolean
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' In design mode no listener exists, so the control reports that nothing has changed.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property
    ''' <summary>
    ''' True when the building selected in cmbEdificio differs from Edificio, comparing
    ''' Edificio.GUID with the InfoAggiuntiva of the selected item; it is False when there is no
    ''' building or the combo is empty.
    ''' </summary>
    Public ReadOnly Property HaCambiatoEdificio() As Boolean
        Get
            If Me.Edificio Is Nothing Then Return False
            If cmbEdificio.Items.Count = 0 Then Return False
            Return Me.Edificio.GUID <> DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property
    ''' <summary>
    ''' Returns the GUID of the selected building; if reading it fails, the error is skipped and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GUID_NuovoEdificio() As String
        On Error Resume Next
        Return DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
    End Function
    Public Property Appartamento As Contabilizzazione.Appartamento
        Get
            Return pAppartamento
        End Get
        Set(ByVal value As Contabilizzazione.Appartamento)
            pAppartamento = value
        End Set
    End Property
    Public Property Edificio As Contabilizzazione.Edificio
        Get
            Return pEdificio
        End Get
        Set(ByVal value As Contabilizzazione.Edificio)
            pEdificio = value
        End Set
    End Property

#End Region

#Region " Costructors "

    Public Sub New()

        ' NOTA: la parte seguente deve essere presente in ciascuna 
        ' chiamata a New in User Control
        InitializeComponent()

        ' The listener and the form setup run only outside the designer, so anything that uses
        ' dataListener must allow for it to be Nothing.
        If Not Me.DesignMode Then
            'Begin - Local variables initializaiton --------------------------------------
            dataListener = New RensaTra.Controlli.DataChangeListener
            'End - Local variables initializaiton --------------------------------------

            'Add here the control you don't want to be listened
            dataListener.RegistraControllo(Me.chkOccupatoDaProprietario)
            dataListener.RegistraControllo(Me.PanelAnagrafica)


            'Form initialization ---------------------------------------
            initForm()
        End If
    End Sub

#End Region

#Region " Form initialization "

    ''' <summary>
    ''' Date changes are flagged here directly.
    ''' </summary>
    Private Sub dataSoprall_ValueChanged(sender As Object, e As EventArgs) Handles dataSoprall.ValueChanged
        Me.pModificato = True
    End Sub

    Private Sub CtrPersonaOccupante_Modified() Handles CtrPersonaOccupante.Modified, CtrPersonaProprietario.Modified
        Me.pModificato = True
    End Sub

    ''' <summary>
    ''' Index 3 of the type combo disables txtMillesimi and forces it to 0; any other index enables
    ''' the box again and leaves its current text. For example, choosing index 3 and then index 1
    ''' leaves txtMillesimi enabled and showing 0.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        txtMillesimi.Enabled = cmbTipo.SelectedIndex <> 3

        If txtMillesimi.Enabled = False Then
            txtMillesimi.Text = 0
        End If
        pModificato = True

    End Sub

    ''' <summary>
    ''' Shows the control's tooltip just below it (2 pixels in, height + 2 down) and remembers the
    ''' control for later refocusing. It hides the tooltip first so the tip is shown again at the
    ''' new position.
    ''' </summary>
    Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtScala.GotFocus, txtPiano.GotFocus, txtMillesimi.GotFocus, txtInterno.GotFocus, txtFoglio.GotFocus, txtCodice.GotFocus, txtAppartamento.GotFocus, cmbTipo.GotFocus, cmbPartecipa.GotFocus, cmbEdificio.GotFocus, txtSubalterno.GotFocus, txtSezUrb.GotFocus, txtSezAmm.GotFocus, txtPOD.GotFocus, txtParticella.GotFocus, txtAutoreRilievo.GotFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))

        pLastControllo = sender
    End Sub
    ''' <summary>
    ''' Hides the tooltip opened by the GotFocus handler when focus leaves the control.
    ''' </summary>
    Private Sub txtCAP_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtScala.LostFocus, txtPiano.LostFocus, txtMillesimi.LostFocus, txtInterno.LostFocus, txtFoglio.LostFocus, txtCodice.LostFocus, txtAppartamento.LostFocus, cmbTipo.LostFocus, cmbPartecipa.LostFocus, cmbEdificio.LostFocus, txtSubalterno.LostFocus, txtSezUrb.LostFocus, txtSezAmm.LostFocus, txtPOD.LostFocus, txtParticella.LostFocus, txtAutoreRilievo.LostFocus
        On Error Resume Next
        ToolTip1.Hide(sender)

    End Sub

    ''' <summary>
    ''' Menu handler that dispatches on the menu item's Tag. ContextMenuStrip1.Tag "1" targets the
    ''' occupant control, and any other value targets the owner. For -1, the person is registered,
    ''' its ID is set to 0 and it is written to the database. For -2, the person search and edit
    ''' dialog is opened. For -3, the occupant's home and study addresses are copied to the occupant
    ''' of every other apartment in every building. Every case ends by setting pModificato.
    ''' </summary>
    Private Sub menuArchivio_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Select Case CStr(sender.tag)
            Case -1
                If ContextMenuStrip1.Tag = "1" Then
                    Me.CtrPersonaOccupante.Registra()
                    Me.CtrPersonaOccupante.Persona.ID = 0
                    Me.CtrPersonaOccupante.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)

                Else
                    Me.CtrPersonaProprietario.Registra()
                    Me.CtrPersonaProprietario.Persona.ID = 0
                    Me.CtrPersonaProprietario.Persona.WriteOnDBSqlce(Programma.Nome_db, False, False)

                End If
                init_Form_Anagrafiche()

            Case -2
                'Load Anagrafica
                helperPersone.MostraRicercaEModificaAnagrafica(True)
                init_Form_Anagrafiche()
            Case -3
                CtrPersonaOccupante.Registra()
                For Each unE In unCondominio.Edifici
                    For Each un In unE.Appartamenti
                        ' The apartment being edited is skipped by GUID, because its occupant
                        ' already holds these values.
                        If un.GUID = Me.Appartamento.GUID Then Continue For
                        un.Occupante.indirizzo_abitazione = CtrPersonaOccupante.Persona.indirizzo_abitazione
                        un.Occupante.citta_abitazione = CtrPersonaOccupante.Persona.citta_abitazione
                        un.Occupante.cap_abitazione = CtrPersonaOccupante.Persona.cap_abitazione
                        un.Occupante.prov_abitazione = CtrPersonaOccupante.Persona.prov_abitazione

                        un.Occupante.indirizzo_studio = CtrPersonaOccupante.Persona.indirizzo_studio
                        un.Occupante.citta_studio = CtrPersonaOccupante.Persona.citta_studio
                        un.Occupante.cap_studio = CtrPersonaOccupante.Persona.cap_studio
                        un.Occupante.prov_studio = CtrPersonaOccupante.Persona.prov_studio
                    Next
                Next

        End Select
        pModificato = True
    End Sub

    ''' <summary>
    ''' The menu item's Tag holds a clAnagrafica, which is loaded into the person control chosen by
    ''' ContextMenuStrip1.Tag; its ID is set to 0 and the control is reloaded. If the Tag is not a
    ''' clAnagrafica, the failed cast is skipped, arcAnagrafica stays Nothing and nothing is loaded.
    ''' </summary>
    Private Sub menuPersona_Click(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim arcAnagrafica As clAnagrafica = DirectCast(sender.tag, clAnagrafica)
        If arcAnagrafica IsNot Nothing Then
            If ContextMenuStrip1.Tag = "1" Then
                Me.CtrPersonaOccupante.Persona = arcAnagrafica
                Me.CtrPersonaOccupante.Persona.ID = 0
                Me.CtrPersonaOccupante.New_Load()
            Else
                Me.CtrPersonaProprietario.Persona = arcAnagrafica
                Me.CtrPersonaProprietario.Persona.ID = 0
                Me.CtrPersonaProprietario.New_Load()
            End If
        End If
        pModificato = True
    End Sub

    ''' <summary>
    ''' Inizializza le variabili utiltate nel form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initForm()
        ' The listener is suspended so that filling the controls from code is not counted as an
        ' edit; AttivaListener turns it back on at the end of this method.
        dataListener.SospendiListener()

        Me.BackColor = Color.White

        CtrPersonaOccupante.View = ctrPersona.E_VIEW.DETAILS


        'Riempio combobox e simili
        Appartamento.RiempiCombo_TIPO_UNITA(Me.cmbTipo)

        'Carico le date
        dataSoprall.Value = Now
        dataSoprall.Format = DateTimePickerFormat.Short
        dataSoprall.Calendar.ShowToday = True
        dataSoprall.Calendar.ShowTodayCircle = True

        ' The position of each category in this list is what gets saved as CategoriaCatastale, so
        ' inserting or reordering entries changes the meaning of saved values. For example, A/1 is
        ' index 0, B/1 is index 12 and F/6 is index 52.
        With cmbCatCatastale
            .DropDownWidth = .Width
            .BeginUpdate()
            .Items.Clear()
            Dim prendenti As New List(Of String)
            prendenti.Add("A/1")
            prendenti.Add("A/2")
            prendenti.Add("A/3")
            prendenti.Add("A/4")
            prendenti.Add("A/5")
            prendenti.Add("A/6")
            prendenti.Add("A/7")
            prendenti.Add("A/8")
            prendenti.Add("A/9")
            prendenti.Add("A/10")
            prendenti.Add("A/11")
            prendenti.Add("A/12")
            prendenti.Add("B/1")
            prendenti.Add("B/2")
            prendenti.Add("B/3")
            prendenti.Add("B/4")
            prendenti.Add("B/5")
            prendenti.Add("B/6")
            prendenti.Add("B/7")
            prendenti.Add("B/8")
            prendenti.Add("C/1")
            prendenti.Add("C/2")
            prendenti.Add("C/3")
            prendenti.Add("C/4")
            prendenti.Add("C/5")
            prendenti.Add("C/6")
            prendenti.Add("C/7")
            prendenti.Add("D/1")
            prendenti.Add("D/2")
            prendenti.Add("D/3")
            prendenti.Add("D/4")
            prendenti.Add("D/5")
            prendenti.Add("D/6")
            prendenti.Add("D/7")
            prendenti.Add("D/8")
            prendenti.Add("D/9")
            prendenti.Add("D/10")
            prendenti.Add("D/11")
            prendenti.Add("E/1")
            prendenti.Add("E/2")
            prendenti.Add("E/3")
            prendenti.Add("E/4")
            prendenti.Add("E/5")
            prendenti.Add("E/6")
            prendenti.Add("E/7")
            prendenti.Add("E/8")
            prendenti.Add("E/9")
            prendenti.Add("F/1")
            prendenti.Add("F/2")
            prendenti.Add("F/3")
            prendenti.Add("F/4")
            prendenti.Add("F/5")
            prendenti.Add("F/6")
            .Items.AddRange(prendenti.ToArray)
            .EndUpdate()
        End With

        ' Docking to Top and then calling BringToFront stacks the person control at the top of its
        ' panel.
        Me.CtrPersonaProprietario.Dock = DockStyle.Top
        Me.PanelProprietario.Controls.Add(CtrPersonaProprietario)
        CtrPersonaProprietario.BringToFront()

        Me.CtrPersonaOccupante.Dock = DockStyle.Top
        Me.PanelLocatario.Controls.Add(CtrPersonaOccupante)
        CtrPersonaOccupante.BringToFront()

        init_Form_Anagrafiche()

        dataListener.AttivaListener()
        ' The apartment name box is the default focus target until another field receives focus.
        pLastControllo = Me.txtAppartamento
    End Sub

    Private Sub init_Form_Anagrafiche()
        On Error Resume Next
        Return
    End Sub

    ''' <summary>
    ''' Public entry point for loading the current Appartamento into the control; Edificio and
    ''' unCondominio must already be set.
    ''' </summary>
    Public Sub New_Load()
        Call Mostra()
    End Sub

#End Region

#Region " Show record "
    '-------------------------------------------------------------------------------------------------------------------
    Private Sub Mostra()
        ' On Error Resume Next means a failing assignment is skipped and the remaining fields
        ' still load.
        On Error Resume Next
        Dim i As Integer

        dataListener.SospendiListener()

        ' After refilling the combo, the item whose InfoAggiuntiva matches Edificio.GUID is
        ' selected; if no item matches, the selection is left as RiempiCombo_Edifici set it.
        unCondominio.RiempiCombo_Edifici(cmbEdificio) 'Ricarica la combo degli edifici
        For i = 0 To cmbEdificio.Items.Count - 1
            If (DirectCast(cmbEdificio.Items(i), clElementoComboInfoAggiuntiva).InfoAggiuntiva = Edificio.GUID) Then
                cmbEdificio.SelectedIndex = i
                Exit For
            End If
        Next

        ' Calcola is run on the apartment before its values are shown.
        Appartamento.Calcola()
        With Appartamento

            txtAppartamento.Text = .Nome
            txtPiano.Text = .Piano
            txtCodice.Text = .Codice
            txtScala.Text = .Scala
            txtInterno.Text = .Interno
            ' Setting SelectedIndex fires cmbTipo_SelectedIndexChanged, which can zero
            ' txtMillesimi. Millesimi is therefore assigned after Tipo, so the stored value is the
            ' one that ends up shown.
            cmbTipo.SelectedIndex = .Tipo
            ' Setting Checked fires the checkbox handler, which shows or hides the owner panel to
            ' match.
            chkOccupatoDaProprietario.Checked = .OccupanteUgualeProprietario
            CtrPersonaOccupante.Persona = .Occupante
            CtrPersonaOccupante.New_Load()
            CtrPersonaProprietario.Persona = .Proprietario
            CtrPersonaProprietario.New_Load()
            dataSoprall.Value = .DataRilievo
            txtMillesimi.Text = .Millesimi
            txtAutoreRilievo.Text = .AutoreRilievo
            txtPOD.Text = .CodicePOD

            txtFoglio.Text = .Foglio
            txtParticella.Text = .Particella
            txtSubalterno.Text = .Subalterno
            txtSezUrb.Text = .SezUrbana
            txtSezAmm.Text = .SezAmministrativa
            cmbCatCatastale.SelectedIndex = .CategoriaCatastale
            cmbPartecipa.SelectedIndex = .Partecipante
        End With

        CtrPersonaOccupante.New_Load()
        CtrPersonaProprietario.New_Load()

        'Reset dell stato
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False
        ' Focus goes back to the field the user last had focus in.
        If pLastControllo IsNot Nothing Then pLastControllo.focus()
    End Sub

#End Region

    ''' <summary>
    ''' Returns False and leaves the apartment unchanged when Controlla fails. Otherwise it copies
    ''' every field back, registers the occupant before the owner, applies the type rules, moves the
    ''' apartment if the building changed, clears the modified state and raises Registrato.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Controlla() Then Return False
        Appartamento.Calcola()
        With Appartamento
            .Nome = txtAppartamento.Text
            .Codice = txtCodice.Text
            .Piano = txtPiano.Text
            .Scala = txtScala.Text
            .Interno = txtInterno.Text
            .OccupanteUgualeProprietario = chkOccupatoDaProprietario.Checked
            .Tipo = cmbTipo.SelectedIndex
            CtrPersonaOccupante.Registra()
            .Occupante = CtrPersonaOccupante.Persona
            ' When the occupant is also the owner, the owner becomes a clone of the occupant, so
            ' the two remain separate objects.
            If chkOccupatoDaProprietario.Checked Then
                CtrPersonaProprietario.Persona = DirectCast(CtrPersonaOccupante.Persona.Clone, clAnagrafica)
            Else
                CtrPersonaProprietario.Registra()
            End If
            .Proprietario = CtrPersonaProprietario.Persona

            .DataRilievo = dataSoprall.Value
            .Millesimi = txtMillesimi.Text
            .AutoreRilievo = txtAutoreRilievo.Text
            .CodicePOD = txtPOD.Text

            .Foglio = txtFoglio.Text
            .Particella = txtParticella.Text
            .Subalterno = txtSubalterno.Text
            .SezUrbana = txtSezUrb.Text
            .SezAmministrativa = txtSezAmm.Text
            .CategoriaCatastale = cmbCatCatastale.SelectedIndex
            ' Builds the reference in the order Foglio, Particella, Subalterno, SezAmm, SezUrb,
            ' category. For example, 12, 345 and 6 with empty sections and A/2 give "12 / 345 / 6
            ' /  /  / A/2".
            .RiferimentoCatastale = String.Join(" / ", {txtFoglio.Text, txtParticella.Text, txtSubalterno.Text, txtSezAmm.Text, txtSezUrb.Text, cmbCatCatastale.Text})

            ' A NON_CLIMATIZZATA unit has its Qh_ui values zeroed, and both NON_CLIMATIZZATA and
            ' INVOLONTARIA units have their Q_ui values zeroed below.
            If .Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA Then
                .Qh_ui_cli = 0
                .Qh_ui_acs = 0
                .Qh_ui_cle = 0
                .Qh_ui_ve = 0
            End If

            If .Tipo = Appartamento.E_TIPO.NON_CLIMATIZZATA OrElse .Tipo = Appartamento.E_TIPO.INVOLONTARIA Then
                .Q_ui_cli = 0
                .Q_ui_acs = 0
                .Q_ui_cle = 0
                .Q_ui_ve = 0
            End If

            ' If the selected building differs from Edificio, the apartment is added to the new
            ' building, removed from the old one (looked up by GUID) and Edificio is repointed. If
            ' the new GUID is not found, the apartment stays where it is.
            Dim tmp = DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva = Edificio.GUID
            If tmp = False Then
                Dim nuovoEdificio = unCondominio.Edifici.Find(DirectCast(cmbEdificio.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
                If nuovoEdificio IsNot Nothing Then
                    nuovoEdificio.Appartamenti.Add(Appartamento)
                    unCondominio.Edifici.Find(Edificio.GUID).Appartamenti.Remove(Appartamento)
                    Edificio = nuovoEdificio
                End If
            End If
            .Partecipante = cmbPartecipa.SelectedIndex
        End With


        'Reset of edit status
        dataListener.ResetListener()
        pModificato = False

        RaiseEvent Registrato(Appartamento.GUID)

        Return True
    End Function


#Region " Control "
    ''' <summary>
    ''' The name is required. A non-empty code must not be used by another apartment of the
    ''' condominium; the current apartment's GUID is excluded from that check. On failure it shows a
    ''' message, focuses the offending field and returns False.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next

        If (txtAppartamento.Text.Trim = "") Then
            MsgBox("Il nome dell'appartamento è obbligatorio", vbInformation + vbOKOnly, "Attenzione")
            txtAppartamento.Focus()
            Return (False)
        End If


        If txtCodice.Text <> "" AndAlso unCondominio.CodiceAppartamentoEsistente(txtCodice.Text, Me.Appartamento.GUID) Then
            MsgBox("Il codice dell'appartamento esiste già. Cambialo in " & unCondominio.CodiceAppartamentoNuovo("") & ".", vbInformation, "attenzione")
            If txtCodice.Text = "" Then txtCodice.Text = unCondominio.CodiceAppartamentoNuovo("")
            Me.txtCodice.Focus()
            Return False
        End If

        Return (True)
    End Function

#End Region

    ''' <summary>
    ''' Puts focus back on the last focused field and selects its text. With resetFocus, or when
    ''' nothing has been focused yet, it uses the apartment name box instead.
    ''' </summary>
    Public Sub SetFocus(resetFocus As Boolean)
        On Error Resume Next
        If resetFocus OrElse pLastControllo Is Nothing Then pLastControllo = txtAppartamento
        pLastControllo.SelectAll()
        pLastControllo.Focus()
    End Sub

    ''' <summary>
    ''' When the occupant is the owner, the owner panel is hidden, since Registra will build the
    ''' owner from the occupant.
    ''' </summary>
    Private Sub chkOccupatoDaProprietario_CheckedChanged(sender As Object, e As EventArgs) Handles chkOccupatoDaProprietario.CheckedChanged
        pModificato = True
        PanelProprietario.Visible = Not chkOccupatoDaProprietario.Checked
    End Sub

    ''' <summary>
    ''' The Tag alternates between 0 and 1 and the link text switches with it. LinkLabel1 toggles
    ''' extra detail on the owner control, and LinkLabel2 does the same on the occupant control.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        On Error Resume Next
        If sender.tag = 0 Then
            sender.tag = 1
            sender.Text = "Meno dati"
        Else
            sender.tag = 0
            sender.Text = "Più dati"
        End If
        Select Case True
            Case sender Is LinkLabel1
                CtrPersonaProprietario.MostraAltro = Not CtrPersonaProprietario.MostraAltro
            Case sender Is LinkLabel2
                CtrPersonaOccupante.MostraAltro = Not CtrPersonaOccupante.MostraAltro
        End Select
    End Sub

    ''' <summary>
    ''' Clicking either title panel acts like clicking the matching link.
    ''' </summary>
    Private Sub PanelProprietarioTitolo_Click(sender As Object, e As EventArgs) Handles PanelProprietarioTitolo.Click
        LinkLabel1_LinkClicked(LinkLabel1, Nothing)
    End Sub
    Private Sub PanelLocatarioTitolo_Click(sender As Object, e As EventArgs) Handles PanelLocatarioTitolo.Click
        LinkLabel1_LinkClicked(LinkLabel2, Nothing)
    End Sub

    ''' <summary>
    ''' Adds a building with a generated name, refills the combo and selects the new building by its
    ''' name. The apartment moves into it only when Registra is next called.
    ''' </summary>
    Private Sub btnNuovoEdificio_Click(sender As Object, e As EventArgs) Handles btnNuovoEdificio.Click
        On Error Resume Next
        Dim un = New Contabilizzazione.Edificio
        un.Nome = unCondominio.Edifici.GetNomeNuovo("")
        unCondominio.Edifici.Add(un)
        unCondominio.RiempiCombo_Edifici(cmbEdificio)
        cmbEdificio.Text = un.Nome
        RaiseEvent NuovoEdificio(Me, e)
    End Sub

    Private Sub chkUpa_CheckedChanged(sender As Object, e As EventArgs)
        pModificato = True
    End Sub

    ''' <summary>
    ''' Hides the tooltip when the control moves, because it was positioned relative to the focused
    ''' field.
    ''' </summary>
    Private Sub ctrAppartamento_Move(sender As Object, e As EventArgs) Handles Me.Move
        ToolTip1.Hide(sender)
    End Sub
End Class
