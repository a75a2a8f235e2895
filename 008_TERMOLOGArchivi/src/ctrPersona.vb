' Provides a user control that shows and edits one contact record: name, company, one address with
' CAP, city and province, phone, fax and email. The caller sets Persona, then calls New_Load to
' copy the record into the text boxes, and later calls Registra to copy the boxes back. Both
' finish by resetting the DataChangeListener, so Modificato and the Modified event report only
' user edits made after that point. While the listener is suspended, the CAP and city lookups on
' LostFocus are skipped, so loads done by code do not trigger database fills. A shared helper
' builds a context menu of stored contacts, grouped by initial when there are many.
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Strumenti

Public Class ctrPersona
    ''' <summary>
    ''' Raised each time the listener reports a change to a registered control, so a host can react
    ''' to edits without polling Modificato.
    ''' </summary>
    Public Event Modified()
    ''' <summary>
    ''' Chooses the layout applied by the View setter: DETAILS shows the address block, while
    ''' SEMPLICE hides it and moves phone, fax and email up into the freed rows.
    ''' </summary>
    Public Enum E_VIEW
        DETAILS
        SEMPLICE
    End Enum

    Public Property MostraAltro() As Boolean
        Get
            Return Me.PanelAltro.Visible
        End Get
        Set(value As Boolean)
            PanelAltro.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Watches the controls registered in New; it is created only when not in design mode, so
    ''' otherwise it stays Nothing.
    ''' </summary>
    Dim WithEvents dataListener As DataChangeListener

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Without a listener no change can have been tracked, so the control reports itself
            ' unmodified.
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged
            End If
        End Get
    End Property

    Private pPersona As clAnagrafica

    Public Property Persona() As clAnagrafica
        Get
            Return pPersona
        End Get
        Set(ByVal Value As clAnagrafica)
            pPersona = Value
        End Set
    End Property

    Private pView As E_VIEW
    Public Property View() As E_VIEW
        Get
            Return pView
        End Get
        Set(value As E_VIEW)
            pView = value

            ' Each field is visible exactly when the view is DETAILS; the comparison is evaluated
            ' before the assignment.
            txtProv.Visible = pView = E_VIEW.DETAILS
            txtIndirizzo.Visible = pView = E_VIEW.DETAILS
            txtCAP.Visible = pView = E_VIEW.DETAILS
            txtCitta.Visible = pView = E_VIEW.DETAILS


            Select Case pView
                Case E_VIEW.DETAILS
                    ' The gap between the bottom of the Nome row and the top of the Società row is
                    ' reused as row spacing. For example, with Nome at Top 3 and Height 20 and
                    ' Società at Top 27 the gap is 4, so Tel sits 4 pixels below Citta, Fax shares
                    ' Tel's row and Email goes one more gap down.
                    txtTel.Top = txtCitta.Top + txtCitta.Height + (txtSocietà.Top - (txtNome.Top + txtNome.Height))
                    txtFax.Top = txtTel.Top
                    txtEmail.Top = txtFax.Top + txtFax.Height + (txtSocietà.Top - (txtNome.Top + txtNome.Height))
                Case E_VIEW.SEMPLICE
                    ' With the address fields hidden, Tel and Fax take over the Indirizzo row and
                    ' Email takes the Citta row.
                    txtTel.Top = txtIndirizzo.Top
                    txtEmail.Top = txtCitta.Top
                    txtFax.Top = txtTel.Top
            End Select

            ' The control resizes to end 2 pixels below Email, so its height follows the chosen
            ' view.
            Me.Height = txtEmail.Top + txtEmail.Height + 2
        End Set
    End Property

    Public Sub New()
        ' The controls must exist before the listener can register them.
        Me.InitializeComponent()
        If (Not Me.DesignMode) Then
            Me.dataListener = New DataChangeListener()
            ' initForm then suspends the listener while it fills the autocomplete sources, so that
            ' setup does not count as an edit.
            Me.dataListener.RegistraControllo(Me)
            initForm()
        End If
    End Sub

    ''' <summary>
    ''' The custom button on Nome and Cognome clears the field; initForm gives it the close icon.
    ''' </summary>
    Private Sub txtNome_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtNome.ButtonCustomClick
        txtNome.Text = ""
    End Sub
    Private Sub txtCognome_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCognome.ButtonCustomClick
        txtCognome.Text = ""
    End Sub

    Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProv.GotFocus, txtNome.GotFocus, txtIndirizzo.GotFocus, txtFax.GotFocus, txtEmail.GotFocus, txtTel.GotFocus, txtSocietà.GotFocus, txtCitta.GotFocus, txtCognome.GotFocus, txtCAP.GotFocus
        On Error Resume Next
        ' Hiding first restarts the tooltip, which is then shown 2 pixels below the focused
        ' control's bottom-left corner using the text already assigned to that control. The
        ' late-bound sender.height needs Option Strict off, and any error is ignored.
        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))
    End Sub

    Private Sub txtCognome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProv.LostFocus, txtNome.LostFocus, txtIndirizzo.LostFocus, txtFax.LostFocus, txtEmail.LostFocus, txtTel.LostFocus, txtSocietà.LostFocus, txtCitta.LostFocus, txtCognome.LostFocus, txtCAP.LostFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
    End Sub

    Private Sub txtCAP_LostFocus(sender As Object, e As EventArgs) Handles txtCAP.LostFocus
        On Error Resume Next
        ' While the listener is suspended, text is being set by code, so no lookup runs.
        If dataListener.IsSospeso Then Exit Sub

        'Se trova un comune contenuto nel db sqlce lo cerco...
        Dim citta As String = ""
        Dim prov As String = ""
        ' City and province come back through the two variables; an empty result leaves the
        ' current text untouched, so an unknown CAP never blanks fields the user typed.
        Elementi.Comune.GetProvinciaeComuneFromCAP_SqlCE(Programma.Nome_db(), txtCAP.Text, citta, prov)
        If citta <> "" Then txtCitta.Text = citta
        If prov <> "" Then txtProv.Text = prov
    End Sub

    Private Sub txtCitta_LostFocus(sender As Object, e As EventArgs) Handles txtCitta.LostFocus
        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub

        Dim cap As String = ""
        Dim prov As String = ""
        ' Reverse lookup from the city name; as above, only non-empty results overwrite the CAP
        ' and province.
        Elementi.Comune.GetCAPeProvincia_SqlCE(txtCitta.Text, cap, prov)
        If cap <> "" Then txtCAP.Text = cap
        If prov <> "" Then txtProv.Text = prov
    End Sub

    Private Sub txtEmail_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtEmail.ButtonCustomClick
        On Error Resume Next
        Dim email As String = ""
        If txtEmail.Text.Contains(";") Then
            Dim emails() As String = txtEmail.Text.Split(";"c)
            email = emails(0)
        Else
            email = txtEmail.Text
        End If
        If email <> "" AndAlso email.Contains("@") Then
            ' Passes a mailto URI to the shell, which opens the system's default mail handler.
            System.Diagnostics.Process.Start("mailto:" & email)
        Else
            MsgBox("L'indirizzo email non è valido", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Private Sub dataListener_DataChanged(controllo As Control, modificato As Boolean) Handles dataListener.DataChanged
        RaiseEvent Modified()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        ' Suspended so that filling the autocomplete lists does not mark the control modified.
        dataListener.SospendiListener()

        Me.BackColor = Color.White
        Strumenti.Programma.AutoComplete_NomiPersona(txtNome)
        Elementi.Comune.elencaComuniAutoComplete_SqlCE(txtCitta)
        Elementi.Comune.elencaProvincieAutoComplete_SqlCE(txtProv)
        Elementi.Comune.elencaCAPAutoComplete_SqlCE(txtCAP)

        dataListener.AttivaListener()

        txtNome.ButtonCustom.Image = My.Resources.chiudi_ricerca
        txtCognome.ButtonCustom.Image = My.Resources.chiudi_ricerca
    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' With no record set, the fields keep whatever they already hold.
        If pPersona Is Nothing Then Exit Sub

        dataListener.SospendiListener()

        txtNome.Text = pPersona.Nome
        txtCognome.Text = pPersona.Cognome
        txtSocietà.Text = pPersona.RagioneSociale
        ' A record with a home address shows its home fields; otherwise the office fields fill the
        ' same boxes. Email is shared by both cases.
        If pPersona.indirizzo_abitazione <> "" Then
            txtIndirizzo.Text = pPersona.indirizzo_abitazione
            txtCitta.Text = pPersona.citta_abitazione
            txtCAP.Text = pPersona.cap_abitazione
            txtProv.Text = pPersona.prov_abitazione
            txtTel.Text = pPersona.tel_abitazione
            txtFax.Text = pPersona.fax_abitazione
        Else
            txtIndirizzo.Text = pPersona.indirizzo_studio
            txtCitta.Text = pPersona.citta_studio
            txtCAP.Text = pPersona.cap_studio
            txtProv.Text = pPersona.prov_studio
            txtTel.Text = pPersona.tel_studio
            txtFax.Text = pPersona.fax_studio
        End If
        txtEmail.Text = pPersona.email

        ' Reactivating and then resetting makes Modificato False right after a load, so only later
        ' user edits set it.
        dataListener.AttivaListener()
        dataListener.ResetListener()
    End Sub

    Public Sub Registra()
        On Error Resume Next
        ' The single address block is written to both the home and the office fields, so after
        ' saving they match. Under On Error Resume Next, a Nothing Persona makes each assignment
        ' fail silently, and the listener is still reset.
        pPersona.Nome = txtNome.Text
        pPersona.Cognome = txtCognome.Text
        pPersona.RagioneSociale = txtSocietà.Text
        pPersona.indirizzo_abitazione = txtIndirizzo.Text
        pPersona.citta_abitazione = txtCitta.Text
        pPersona.cap_abitazione = txtCAP.Text
        pPersona.prov_abitazione = txtProv.Text
        pPersona.tel_abitazione = txtTel.Text
        pPersona.fax_abitazione = txtFax.Text
        pPersona.indirizzo_studio = txtIndirizzo.Text
        pPersona.citta_studio = txtCitta.Text
        pPersona.cap_studio = txtCAP.Text
        pPersona.prov_studio = txtProv.Text
        pPersona.tel_studio = txtTel.Text
        pPersona.fax_studio = txtFax.Text
        pPersona.email = txtEmail.Text

        dataListener.ResetListener()
    End Sub

    '----------------------------------------------------------------------------------------------------
    Public Shared Function RiempiAnagrafiche(ContextMenuStrip1 As ContextMenuStrip) As Integer
        'Restituisce
        '1= se ha caricato un menu con alfabeto
        '2= se ha caricato un menu semplice
        On Error Resume Next
        ' The whole menu is rebuilt on each call. Fixed commands carry non-positive Tags, while
        ' contact entries carry the collection element itself, so a click handler can tell them
        ' apart.
        ContextMenuStrip1.Items.Clear()
        ContextMenuStrip1.Items.Add("Nuovo contatto")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -1
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Registra nell'anagrafica un nuovo contatto con i dati che hai inserito"
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Image = My.Resources.nuovo_

        ContextMenuStrip1.Items.Add("Visualizza archivio...")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -2
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Visualizza l'archivio delle anagrafiche"

        ContextMenuStrip1.Items.Add("Copia indirizzo occupanti...")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = -3
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Copia l'indirizzo su tutti gli occupanti"


        ' A "-" entry with Tag 0 divides the fixed commands from the contacts.
        ContextMenuStrip1.Items.Add("-")
        ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = 0

        Dim Col As New clCollezione_Anagrafica
        Col.RetrieveFromDbSqlce(True)

        ' More than 20 contacts switch to one submenu per initial, while 20 or fewer are listed
        ' flat; for example, 21 contacts give the grouped menu.
        If Col.Count > 20 Then
            Dim currIniziale As String = ""

            ' Slots 0 to 25 hold the letters A to Z, and slot 26 is the "?" group.
            Dim MenuItem(26) As ToolStripMenuItem
            For i = 0 To 25
                MenuItem(i) = ContextMenuStrip1.Items.Add(Chr(65 + i))
                MenuItem(i).Tag = -3
            Next
            MenuItem(26) = ContextMenuStrip1.Items.Add("?")
            MenuItem(26).Tag = -4

            For Each Elemento In Col
                ' Blank, numeric or unsupported initials fall into slot 26. For example, "b"
                ' becomes "B", and 66 - 65 = 1.
                Dim ini As Integer = 26
                Dim ch As Char = Elemento.Iniziale.ToUpper
                If Not String.IsNullOrWhiteSpace(ch) Then
                    If Not IsNumeric(ch) Then
                        If HelperTextBox.SupportaCharLettersAndNumbers(ch, False) Then
                            ini = Asc(ch) - 65
                        End If
                    End If
                End If

                ' Each entry's Tag holds the collection element, so a click handler can copy its
                ' data into the fields.
                MenuItem(ini).DropDownItems.Add(Elemento.ToString)
                MenuItem(ini).DropDownItems( _
                MenuItem(ini).DropDownItems.Count - 1).Tag = Elemento
                MenuItem(ini).DropDownItems( _
                MenuItem(ini).DropDownItems.Count - 1). _
                ToolTipText = "Clicca per compilare automaticamente i campi con i dati di " & _
                              Elemento.ToString
                MenuItem(ini).DropDownItems( _
                MenuItem(ini).DropDownItems.Count - 1).Image = My.Resources.anagrafica_16

            Next

            ' Groups that received no contacts are removed, so only initials in use appear.
            For i = 0 To 26
                If MenuItem(i).DropDownItems.Count = 0 Then ContextMenuStrip1.Items.Remove(MenuItem(i))
            Next

            Return 1
        Else
            ' Flat list: entries are added directly after the separator, in collection order.
            For Each Elemento In Col
                ContextMenuStrip1.Items.Add(Elemento.ToString)
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = Elemento
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).ToolTipText = "Clicca per compilare automaticamente i campi con i dati di " & Elemento.ToString
                ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Image = My.Resources.anagrafica_16
            Next
            Return 2
        End If
    End Function
End Class
