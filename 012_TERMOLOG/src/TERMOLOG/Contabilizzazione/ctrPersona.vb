' A user control that shows and edits one clAnagrafica record's name, surname, company, address,
' phone, fax and e-mail. New_Load copies the record into the text boxes and Registra copies the
' boxes back, so Persona must be set before either is called. A DataChangeListener registered on
' the control backs Modificato and the Modified event. Programmatic fills run between
' SospendiListener and AttivaListener, and ResetListener runs after a load or a successful save.
' Leaving the CAP or city box looks up the matching city, CAP and province, and View hides or
' shows the address rows and moves the contact rows.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli


Namespace TERMOLOG.Contabilizzazione

Partial Public Class ctrPersona


    '#########################################################################################################################################
    '######################################## DICHIARAZIONE COSTANTI E VARIABILI E PROPRIETA'
    '#########################################################################################################################################

#Region "Variabili e Costanti e Proprietà"
    ''' <summary>
    ''' Raised on every DataChanged from the listener, whatever its modificato argument, so handlers
    ''' should read Modificato for the current state.
    ''' </summary>
    Public Event Modified()
    ''' <summary>
    ''' Created only outside design mode, so it stays Nothing in the designer.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    Private pPersona As clAnagrafica
    Private pView As E_VIEW

    ''' <summary>
    ''' False when no listener exists, as in the designer; otherwise the listener's own change flag.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property
    ''' <summary>
    ''' Plain field access: assigning a record shows nothing until New_Load is called.
    ''' </summary>
    Public Property Persona() As clAnagrafica
        Get
            Return Me.pPersona
        End Get
        Set(ByVal value As clAnagrafica)
            Me.pPersona = value
        End Set
    End Property
    Public Enum E_VIEW
        DETAILS
        SEMPLICE
    End Enum

    Public Property View() As E_VIEW
        Get
            Return Me.pView
        End Get
        Set(ByVal value As E_VIEW)
            Me.pView = value
            ' Province, address, CAP and city boxes are visible only in DETAILS.
            Me.txtProv.Visible = (pView = E_VIEW.DETAILS)
            Me.txtIndirizzo.Visible = (pView = E_VIEW.DETAILS)
            Me.txtCAP.Visible = (pView = E_VIEW.DETAILS)
            Me.txtCitta.Visible = (pView = E_VIEW.DETAILS)

            Select Case pView

                Case E_VIEW.DETAILS
                    ' The gap between the name row and the company row is reused as row spacing.
                    ' For example, with txtNome at Top 10 and Height 20, txtSocietà at 36 (gap 6),
                    ' and txtCitta at 100 with Height 20, Tel and Fax go to 126 and Email to 152.
                    Me.txtTel.Top = Me.txtCitta.Top + Me.txtCitta.Height + (Me.txtSocietà.Top - (Me.txtNome.Top + Me.txtNome.Height))
                    Me.txtFax.Top = Me.txtTel.Top
                    Me.txtEmail.Top = Me.txtFax.Top + Me.txtFax.Height + (Me.txtSocietà.Top - (Me.txtNome.Top + Me.txtNome.Height))

                Case E_VIEW.SEMPLICE
                    ' With the address rows hidden, Tel and Fax take the address row and Email
                    ' takes the city row.
                    Me.txtTel.Top = Me.txtIndirizzo.Top
                    Me.txtEmail.Top = Me.txtCitta.Top
                    Me.txtFax.Top = Me.txtTel.Top
            End Select

            ' The control's height ends 2 pixels below the e-mail box: 152 + 20 + 2 = 174 in the
            ' DETAILS example.
            Me.Height = Me.txtEmail.Top + Me.txtEmail.Height + 2
        End Set
    End Property

#End Region

    '#################################################################################################################################################
    '############################################ CREAZIONE E INIZIALIZZAZIONE OGGETTO
    '#################################################################################################################################################

#Region "Creazione e inizializzazione oggetto"
    Public Sub New()
        Me.InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Me.DesignMode = False Then
            Me.dataListener = New DataChangeListener()
            dataListener.RegistraControllo(Me)
            initForm()
        End If
    End Sub

#End Region

    '#################################################################################################################################################
    '############################################ CODICE PER LA GESTIONE DELL'INTERFACCIA
    '#################################################################################################################################################

#Region "Codice per la gestione dell'interfaccia"

    Private Sub txtNome_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.ButtonCustomClick
        Me.txtNome.Text = ""
    End Sub

    Private Sub txtCognome_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCognome.ButtonCustomClick
        Me.txtCognome.Text = ""
    End Sub

    ''' <summary>
    ''' Shared by all ten boxes: it re-shows the box's own tooltip just under it, at x 2 and y
    ''' height+2. The height is read late-bound from the Object sender, and any error is skipped.
    ''' </summary>
    Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAP.GotFocus, _
    txtCitta.GotFocus, txtEmail.GotFocus, txtFax.GotFocus, txtIndirizzo.GotFocus, _
    txtProv.GotFocus, txtSocietà.GotFocus, txtTel.GotFocus, txtNome.GotFocus, txtCognome.GotFocus

        On Error Resume Next
        ToolTip1.Hide(sender)
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, New Point(2, sender.height + 2))

    End Sub

    Private Sub txtCognome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtCognome.LostFocus, txtNome.LostFocus, txtCAP.LostFocus, txtCitta.LostFocus, txtEmail.LostFocus, _
    txtFax.LostFocus, txtIndirizzo.LostFocus, txtProv.LostFocus, txtSocietà.LostFocus, txtTel.LostFocus
        On Error Resume Next
        ToolTip1.Hide(sender)
    End Sub

    ''' <summary>
    ''' Only non-empty lookup results overwrite the boxes, so an unknown CAP leaves city and
    ''' province as typed. The lookup is skipped while the listener is suspended.
    ''' </summary>
    Private Sub txtCAP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAP.LostFocus
        On Error Resume Next

        If dataListener.IsSospeso Then
            Return
        End If


        Dim citta_app As String = ""
        Dim prov_app As String = ""

        Call Comune.GetProvinciaeComuneFromCAP_SqlCE(Programma.Nome_db(), txtCAP.Text, citta_app, prov_app)

        If citta_app <> "" Then
            Me.txtCitta.Text = citta_app
        End If
        If prov_app <> "" Then
            Me.txtProv.Text = prov_app
        End If
    End Sub

    ''' <summary>
    ''' The reverse lookup, from city to CAP and province. Unlike the CAP lookup, no database name
    ''' is passed.
    ''' </summary>
    Private Sub txtCitta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCitta.LostFocus
        On Error Resume Next

        If dataListener.IsSospeso Then
            Return
        End If

        Dim cap_app As String = ""
        Dim prov_app As String = ""

        Call Comune.GetCAPeProvincia_SqlCE(Me.txtCitta.Text, cap_app, prov_app)

        If cap_app <> "" Then
            Me.txtCAP.Text = cap_app
        End If
        If prov_app <> "" Then
            Me.txtProv.Text = prov_app
        End If

    End Sub

    Private Sub txtEmail_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.ButtonCustomClick

        On Error Resume Next

        Dim email_str As String = ""
        If Me.txtEmail.Text.Contains(";") Then
            Dim temp_split() As String = Me.txtEmail.Text.Split(";"c)
            email_str = temp_split(0)
        Else
            email_str = Me.txtEmail.Text
        End If
        ' The only check is that some text contains "@". Anything else shows the warning instead
        ' of starting the mail client.
        If email_str <> "" AndAlso email_str.Contains("@") Then
            Dim ind As String = "mailto:" & email_str
            System.Diagnostics.Process.Start(ind)
        Else
            MsgBox("L'indirizzo email non è valido", MsgBoxStyle.Information, "Attenzione")
        End If

    End Sub

    Private Sub dataListener_DataChanged(ByVal controllo As Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged

        RaiseEvent Modified()

    End Sub
#End Region

    '#################################################################################################################################################
    '############################################ CODICE PER LA GESTIONE DELLE PROCEDURE
    '#################################################################################################################################################

#Region "Procedure"

    Private Sub initForm()
        On Error Resume Next
        ' Setting the autocomplete sources happens while the listener is suspended.
        dataListener.SospendiListener()

        Me.BackColor = System.Drawing.Color.White


        Call Programma.AutoComplete_NomiPersona(Me.txtNome)
        Call Comune.elencaComuniAutoComplete_SqlCE(Me.txtCitta)
        Call Comune.elencaProvincieAutoComplete_SqlCE(Me.txtProv)
        Call Comune.elencaCAPAutoComplete_SqlCE(Me.txtCAP)

        dataListener.AttivaListener()

        Me.txtNome.ButtonCustom.Image = Global.TERMOLOG.My.Resources.Resources.chiudi_ricerca
        Me.txtCognome.ButtonCustom.Image = Global.TERMOLOG.My.Resources.Resources.chiudi_ricerca
    End Sub

    ''' <summary>
    ''' Public entry point for loading: call it after setting Persona.
    ''' </summary>
    Public Sub New_Load()
        Call Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' With no record assigned, the boxes keep whatever they already hold.
        If pPersona Is Nothing Then
            Return
        End If

        dataListener.SospendiListener()

        Me.txtNome.Text = pPersona.Nome
        Me.txtCognome.Text = pPersona.Cognome
        Me.txtSocietà.Text = pPersona.RagioneSociale

        ' A non-empty home address selects the whole home set, from address through fax. Otherwise
        ' the whole office set is shown, even if it is empty. E-mail is shared by both.
        If pPersona.indirizzo_abitazione <> "" Then

            Me.txtIndirizzo.Text = pPersona.indirizzo_abitazione
            Me.txtCitta.Text = pPersona.citta_abitazione
            Me.txtCAP.Text = pPersona.cap_abitazione
            Me.txtProv.Text = pPersona.prov_abitazione
            Me.txtTel.Text = pPersona.tel_abitazione
            Me.txtFax.Text = pPersona.fax_abitazione

        Else

            Me.txtIndirizzo.Text = pPersona.indirizzo_studio
            Me.txtCitta.Text = pPersona.citta_studio
            Me.txtCAP.Text = pPersona.cap_studio
            Me.txtProv.Text = pPersona.prov_studio
            Me.txtTel.Text = pPersona.tel_studio
            Me.txtFax.Text = pPersona.fax_studio
        End If

        Me.txtEmail.Text = pPersona.email

        dataListener.AttivaListener()
        ' The reset after reactivating makes the freshly loaded values the unchanged baseline, so
        ' Modificato reads False right after a load.
        dataListener.ResetListener()
    End Sub

    Public Sub Registra()
        'chiamata al salvataggio
        On Error Resume Next

        Me.pPersona.Nome = Me.txtNome.Text
        Me.pPersona.Cognome = Me.txtCognome.Text
        Me.pPersona.RagioneSociale = Me.txtSocietà.Text

        ' The same box values go into both the home and the office fields, so after a save the two
        ' sets are identical.
        Me.pPersona.indirizzo_abitazione = Me.txtIndirizzo.Text
        Me.pPersona.citta_abitazione = Me.txtCitta.Text
        Me.pPersona.cap_abitazione = Me.txtCAP.Text
        Me.pPersona.prov_abitazione = Me.txtProv.Text
        Me.pPersona.tel_abitazione = Me.txtTel.Text
        Me.pPersona.fax_abitazione = Me.txtFax.Text

        Me.pPersona.indirizzo_studio = Me.txtIndirizzo.Text
        Me.pPersona.citta_studio = Me.txtCitta.Text
        Me.pPersona.cap_studio = Me.txtCAP.Text
        Me.pPersona.prov_studio = Me.txtProv.Text
        Me.pPersona.tel_studio = Me.txtTel.Text
        Me.pPersona.fax_studio = Me.txtFax.Text
        Me.pPersona.email = Me.txtEmail.Text

        ' If any assignment failed, for example because Persona is Nothing, the listener is not
        ' reset and Modificato keeps reporting the edits.
        If Err.Number <> 0 Then Return
        dataListener.ResetListener()
    End Sub

#End Region

End Class
End Namespace
