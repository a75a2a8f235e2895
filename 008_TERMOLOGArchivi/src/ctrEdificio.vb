' A user control that edits a building's name, address and POD by copying values from its Edificio
' into text boxes and back. The host sets Edificio and unCondominio, calls New_Load to fill the
' fields, then calls Registra to validate and write them back, which raises Registrato. A
' DataChangeListener registered over the whole control tracks user edits, and it is suspended
' while the code itself fills fields so those writes don't count as changes. Leaving the postal
' code or city box looks up the missing parts of the address, and the last focused box is
' remembered for SetFocus.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports RensaTra.Controlli
Imports RensaTra

Public Class ctrEdificio
    ''' <summary>
    ''' Raised only at the end of a successful Registra, carrying the building's GUID.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Flags changes the listener cannot see, such as addresses written straight into the
    ''' apartments rather than into a text box.
    ''' </summary>
    Private pModificato As Boolean

    ''' <summary>
    ''' Held as Object, so SetFocus calls SelectAll and Focus on it late-bound; it is set only to
    ''' one of the six text boxes.
    ''' </summary>
    Private pLastControllo As Object
    Public unCondominio As Condominio
    Private pEdificio As Contabilizzazione.Edificio
    Private WithEvents dataListener As DataChangeListener
    Public Property Edificio() As Contabilizzazione.Edificio
        Get
            Return pEdificio
        End Get
        Set(ByVal value As Contabilizzazione.Edificio)
            pEdificio = value
        End Set
    End Property

    Public ReadOnly Property Modificato As Boolean
        Get
            ' The listener is created only outside design mode, so in the designer the control
            ' never reports changes.
            If dataListener Is Nothing Then Return False

            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me)
            initForm()
        End If

    End Sub

    Private Sub txtCAP_LostFocus(sender As Object, e As EventArgs) Handles txtCAP.LostFocus
        On Error Resume Next 'continua

        ' While the listener is suspended, as during Mostra or initForm, the lookup is skipped so
        ' loaded values stay as they are.
        If dataListener.IsSospeso Then Exit Sub

        Dim citta As String = ""
        Dim prov As String = ""

        ' Only non-empty results overwrite the boxes, so an unknown postal code leaves the typed
        ' city and province untouched.
        Elementi.Comune.GetProvinciaeComuneFromCAP_SqlCE(Strumenti.Programma.Nome_db(), txtCAP.Text, citta, prov)

        If citta <> "" Then
            txtCitta.Text = citta
        End If

        If prov <> "" Then
            txtProv.Text = prov
        End If
    End Sub

    Private Sub txtCitta_LostFocus(sender As Object, e As EventArgs) Handles txtCitta.LostFocus
        On Error Resume Next 'continua

        If dataListener.IsSospeso Then Exit Sub

        Dim cap As String = ""
        Dim prov As String = ""

        ' The reverse lookup: a known city name fills in the postal code and province, again only
        ' when they are found.
        Elementi.Comune.GetCAPeProvincia_SqlCE(txtCitta.Text, cap, prov)

        If cap <> "" Then
            txtCAP.Text = cap
        End If

        If prov <> "" Then
            txtProv.Text = prov
        End If

    End Sub

    Private Sub txtCAP_GotFocus(sender As Object, e As EventArgs) Handles txtCAP.GotFocus, txtCitta.GotFocus, txtProv.GotFocus, txtNomeEdificio.GotFocus, txtIndirizzo.GotFocus, txtPOD.GotFocus
        On Error Resume Next 'continua

        ToolTip1.Hide(sender)
        ' Shows the box's tooltip just below it, 2 pixels under its height; sender is late-bound
        ' here.
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))

        pLastControllo = sender

    End Sub

    Private Sub txtCAP2_LostFocus(sender As Object, e As EventArgs) Handles txtCAP.LostFocus, txtCitta.LostFocus, txtProv.LostFocus, txtNomeEdificio.LostFocus, txtIndirizzo.LostFocus, txtPOD.LostFocus
        On Error Resume Next 'continua

        ToolTip1.Hide(sender)

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next 'continua

        ' These writes go through the text boxes, so the listener sees them as ordinary edits.
        Me.txtCAP.Text = unCondominio.Città.CAP
        Me.txtCitta.Text = unCondominio.Città.Nome
        Me.txtIndirizzo.Text = unCondominio.Città.Indirizzo
        Me.txtProv.Text = unCondominio.Città.Provincia
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next 'continua

        Dim appartamento As Appartamento

        ' Writes the condominium address into every occupant, and into the owner only when it is
        ' the same person as the occupant.
        For Each appartamento In Me.Edificio.Appartamenti
            With appartamento
                .Occupante.indirizzo_abitazione = Me.unCondominio.Città.Indirizzo
                .Occupante.citta_abitazione = Me.unCondominio.Città.Nome
                .Occupante.cap_abitazione = Me.unCondominio.Città.CAP
                .Occupante.prov_abitazione = Me.unCondominio.Città.Provincia

                If .OccupanteUgualeProprietario Then
                    .Proprietario.indirizzo_abitazione = Me.unCondominio.Città.Indirizzo
                    .Proprietario.citta_abitazione = Me.unCondominio.Città.Nome
                    .Proprietario.cap_abitazione = Me.unCondominio.Città.CAP
                    .Proprietario.prov_abitazione = Me.unCondominio.Città.Provincia
                End If
            End With
        Next

        ' The apartment data is changed directly, so the change must be flagged by hand for
        ' Modificato.
        pModificato = True
    End Sub

    Private Sub initForm()
        On Error Resume Next 'continua

        ' Suspended so that filling the autocomplete lists is not taken as an edit.
        dataListener.SospendiListener()

        Me.BackColor = Color.White

        Elementi.Comune.elencaComuniAutoComplete_SqlCE(txtCitta)
        Elementi.Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
        Elementi.Comune.elencaCAPAutoComplete_SqlCE(txtCAP)

        dataListener.AttivaListener()

        pLastControllo = txtNomeEdificio
    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next 'continua

        ' Suspended before filling the boxes, then reactivated and reset, so the loaded values
        ' become the unchanged baseline.
        dataListener.SospendiListener()

        With Me.Edificio
            Me.txtNomeEdificio.Text = .Nome
            Me.txtCAP.Text = .Città.CAP
            Me.txtCitta.Text = .Città.Nome
            Me.txtIndirizzo.Text = .Città.Indirizzo
            Me.txtProv.Text = .Città.Provincia
            Me.txtPOD.Text = .POD
        End With

        ' Ripristino listener
        dataListener.AttivaListener()
        dataListener.ResetListener()

        pModificato = False
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next 'continua

        ' On failed validation nothing is written and no event is raised.
        If Not Controlla() Then Return False

        With Me.Edificio
            .Nome = Me.txtNomeEdificio.Text
            .Città.CAP = Me.txtCAP.Text
            .Città.Nome = Me.txtCitta.Text
            .Città.Indirizzo = Me.txtIndirizzo.Text
            .Città.Provincia = Me.txtProv.Text
            .POD = Me.txtPOD.Text
        End With

        ' The saved values become the new baseline, so Modificato is False until the next edit.
        dataListener.ResetListener()

        pModificato = False

        RaiseEvent Registrato(Me.Edificio.GUID)

        Return True
    End Function

    'controllo dati
    Private Function Controlla()
        On Error Resume Next 'continua

        ' The building name is the only required field; a name of only spaces counts as empty, and
        ' focus moves to that box.
        If Me.txtNomeEdificio.Text.Trim = "" Then
            MsgBox("Il nome dell'edificio è obbligatorio", MsgBoxStyle.Information, "Attenzione")
            Me.txtNomeEdificio.Focus()

            Return False
        End If

        Return True
    End Function

    Public Sub SetFocus(resetFocus As Boolean)
        ' Falls back to the name box when asked to reset or when no box has had focus yet.
        If resetFocus OrElse pLastControllo Is Nothing Then
            pLastControllo = txtNomeEdificio
        End If

        pLastControllo.SelectAll()
        pLastControllo.Focus()
    End Sub
End Class
