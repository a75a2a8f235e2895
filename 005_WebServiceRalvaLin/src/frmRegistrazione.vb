' Collects a registration form, validates it and submits it to a web service, and closes with
' DialogResult OK only when a new account has been created. ControlloCampi runs its checks in a
' fixed order and calls CorrettaEmail for the address format. It stops at the first failure, shows
' a message and puts focus on that field. OK_Button_Click copies the validated text into the
' private fields, then asks the service whether the encrypted e-mail already exists. A new user is
' registered with every text value passed through clWS.Crittografa, while an existing one gets a
' reminder e-mail and the form stays open.
Partial Public Class frmRegistrazione
    Private userName As String
    Private professione As String
    Private Cognome As String
    Private Nome As String
    Private Indirizzo As String
    Private CAP As String
    Private Citta As String
    Private Provincia As String
    Private email As String
    Private Telefono As String
    Private Fax As String
    Private passWord As String
    Private Eliminato As Boolean
    ''' <summary>
    ''' Set to the constant "RIC" on submit and sent, encrypted, with the user data; RichiedeCd is
    ''' only ever set to False and is sent as a plain Boolean.
    ''' </summary>
    Private Proviene As String
    Private RichiedeCd As Boolean

    Private Sub LinkLabelPrivacy_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPrivacy.LinkClicked
        ' Errors while opening the privacy window are ignored. The window is modeless and TopMost,
        ' so it stays above this dialog, and clearing frm only drops the local reference, not the
        ' open form.
        On Error Resume Next
        'Mostro la finestra relativa all'informativa sulla privacy
        Dim frm As New frmPrivacy
        frm.TopMost = True
        frm.Show()
        frm = Nothing
    End Sub

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

    End Sub

    Private Function CorrettaEmail() As Boolean
        On Error Resume Next

        Dim ind As String
        Dim parteB As String
        Dim parteC As String
        Dim i As Integer

        ' Returns True unless the text in txtEmail breaks one of the rules below. The result
        ' starts True and each failed rule only sets it False, so the order of the checks does not
        ' change the outcome.
        CorrettaEmail = True

        ind = txtEmail.Text

        i = InStr(ind, "@")
        If i = 0 Then CorrettaEmail = False

        ' Everything below assumes an "@" exists, since Left with a length of InStr minus 1 would
        ' otherwise get a negative length.
        If CorrettaEmail Then
            'verifico la parte prima della @
            parteB = Microsoft.VisualBasic.Left(ind, InStr(ind, "@") - 1)
            'verifico la parte dopo la @
            parteC = Microsoft.VisualBasic.Mid(ind, InStr(ind, "@") + 1)

            If Len(parteC) < 3 Then CorrettaEmail = False
            If InStr(parteC, ".") = 0 Then CorrettaEmail = False
            If Len(parteB) < 1 Then CorrettaEmail = False

            ' The parts above are split at the first "@" only, so any further "@" after it is
            ' caught here.
            If InStr(parteC, "@") > 0 Then CorrettaEmail = False

            ' Rejects spaces, a dot next to the "@", two dots in a row, and a fixed set of
            ' punctuation and accented letters anywhere in the address.
            If InStr(ind, ".@") > 0 Or InStr(ind, "@.") > 0 Or InStr(ind, " ") > 0 Or InStr(ind, "*") _
             > 0 Or InStr(ind, ",") > 0 Or InStr(ind, "?") > 0 Then CorrettaEmail = False

            If InStr(ind, ";") > 0 Or InStr(ind, ":") > 0 Or InStr(ind, "#") > 0 Or InStr(ind, "'") > 0 _
             Then CorrettaEmail = False

            If InStr(ind, "/") > 0 Or InStr(ind, "\") > 0 Or InStr(ind, "!") > 0 Or InStr(ind, "+") > 0 _
             Or InStr(ind, "(") > 0 Then CorrettaEmail = False

            If InStr(ind, ")") > 0 Or InStr(ind, "&") > 0 Or InStr(ind, "%") > 0 Or InStr(ind, "$") > 0 _
             Or InStr(ind, "£") > 0 Then CorrettaEmail = False

            If InStr(ind, "..") > 0 Or InStr(ind, "ò") > 0 Or InStr(ind, "ç") > 0 Or InStr(ind, "è") > 0 _
             Or InStr(ind, "é") > 0 Then CorrettaEmail = False

            If InStr(ind, "ì") > 0 Or InStr(ind, "ù") > 0 Or InStr(ind, "à") > 0 Or InStr(ind, "§") > 0 _
             Or InStr(ind, "^") > 0 Then CorrettaEmail = False

            If Microsoft.VisualBasic.Left(ind, 1) = "." Then CorrettaEmail = False
            If Microsoft.VisualBasic.Right(ind, 1) = "." Then CorrettaEmail = False
            If Microsoft.VisualBasic.Mid(ind, Microsoft.VisualBasic.Len(ind) - 1, 1) = "." Then CorrettaEmail = False
        End If

    End Function

    ''' <summary>
    ''' Checks run in this order, and the first failure shows its message, focuses the field and
    ''' returns False, so only one problem is reported per click. Telefono and Fax are never checked
    ''' and may be empty.
    ''' </summary>
    Private Function ControlloCampi() As Boolean

        If cmbProfessione.SelectedIndex = -1 Then
            MsgBox("E' necessario selezionare la professione.", MsgBoxStyle.Information, "Attenzione")
            cmbProfessione.Focus()
            Return (False)
        ElseIf Trim(txtCognome.Text) = "" Then
            MsgBox("E' necessario inserire il cognome.", MsgBoxStyle.Information, "Attenzione")
            txtCognome.Focus()
            Return (False)
        ElseIf Trim(txtNome.Text) = "" Then
            MsgBox("E' necessario inserire il nome.", MsgBoxStyle.Information, "Attenzione")
            txtNome.Focus()
            Return (False)
        ElseIf Trim(txtIndirizzo.Text) = "" Then
            MsgBox("E' necessario inserire l'indirizzo.", MsgBoxStyle.Information, "Attenzione")
            txtIndirizzo.Focus()
            Return (False)
        ElseIf Trim(txtCAP.Text) = "" Then
            MsgBox("E' necessario inserire il CAP.", MsgBoxStyle.Information, "Attenzione")
            txtCAP.Focus()
            Return (False)
        ElseIf Trim(txtCitta.Text) = "" Then
            MsgBox("E' necessario inserire la città.", MsgBoxStyle.Information, "Attenzione")
            txtCitta.Focus()
            Return (False)
        ElseIf Trim(txtProvincia.Text) = "" Then
            MsgBox("E' necessario inserire la provincia.", MsgBoxStyle.Information, "Attenzione")
            txtProvincia.Focus()
            Return (False)
        ElseIf Trim(txtEmail.Text) = "" Then
            MsgBox("E' necessario inserire l'indirizzo e-mail.", MsgBoxStyle.Information, "Attenzione")
            txtEmail.Focus()
            Return (False)
        ElseIf Not CorrettaEmail() Then
            MsgBox("L'indirizzo e-mail non è corretto.", MsgBoxStyle.Information, "Attenzione")
            txtEmail.Focus()
            Return (False)
        ElseIf Trim(txtPw.Text) = "" Then
            MsgBox("E' necessario inserire la password.", MsgBoxStyle.Information, "Attenzione")
            txtPw.Focus()
            Return (False)
        ElseIf Trim(txtPw.Text).Length < 6 Then
            MsgBox("la password deve essere composta da almeno 6 caratteri.", MsgBoxStyle.Information, "Attenzione")
            txtPw.Focus()
            Return (False)
        ElseIf Trim(txtRipetiPw.Text) = "" Then
            MsgBox("E' necessario ripetere la password.", MsgBoxStyle.Information, "Attenzione")
            txtRipetiPw.Focus()
            Return (False)
        ElseIf Trim(txtRipetiPw.Text) <> Trim(txtPw.Text) Then
            MsgBox("La password ripetuta non è uguale alla precedente.", MsgBoxStyle.Information, "Attenzione")
            txtRipetiPw.Focus()
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Nothing is copied or sent unless every field passes.
        If ControlloCampi() = False Then Exit Sub
        userName = txtEmail.Text
        professione = cmbProfessione.Text
        Cognome = txtCognome.Text
        Nome = txtNome.Text
        Indirizzo = txtIndirizzo.Text
        CAP = txtCAP.Text
        Citta = txtCitta.Text
        Provincia = txtProvincia.Text
        email = txtEmail.Text
        Telefono = txtTelefono.Text
        Fax = txtFax.Text
        passWord = txtPw.Text
        Eliminato = False
        Proviene = "RIC"
        RichiedeCd = False

        'ABBIAMO I DATI NECESSARI PER L'INSERIMENTO DELL'UTENTE PER REGISTRARLO
        Dim updDataWs As New WebServiceRalvaLin.it.logical.www1.ServiceLogical
        ' The proxy is set up outside the Try, so an exception raised here is not handled by the
        ' Catch below.
        Generale.AggiungiProxy(updDataWs)

        Try

            ' Connectivity is checked again before each service call. When clWS.SonoConnesso is
            ' False, the dialog closes with Cancel and this method shows no message.
            If Not clWS.SonoConnesso Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            'Se l'utente non è già registrato lo registro, altrimenti gli mando un'e-mail per avvisarlo
            If Not updDataWs.Esiste_Username_REGISTRATI(clWS.Crittografa(email)) Then
                If Not clWS.SonoConnesso Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If

                Dim pwRestituita As String = ""
                ' Registration is tried at most twice, and pwRestituita is reset before the retry
                ' so the second call starts from an empty value. Success on either attempt closes
                ' the dialog with OK.
                If Not updDataWs.Nuovo_Utente_REGISTRATI(clWS.Crittografa(email), clWS.Crittografa(passWord), clWS.Crittografa(Nome), clWS.Crittografa(Cognome), clWS.Crittografa(Indirizzo), clWS.Crittografa(Citta), clWS.Crittografa(CAP), clWS.Crittografa(Provincia), clWS.Crittografa(Telefono), clWS.Crittografa(Fax), clWS.Crittografa(professione), clWS.Crittografa(Proviene), RichiedeCd, pwRestituita) Then
                    If Not clWS.SonoConnesso Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If

                    'Se il metodo ha dato errore riprovo
                    pwRestituita = ""
                    If Not updDataWs.Nuovo_Utente_REGISTRATI(clWS.Crittografa(email), clWS.Crittografa(passWord), clWS.Crittografa(Nome), clWS.Crittografa(Cognome), clWS.Crittografa(Indirizzo), clWS.Crittografa(Citta), clWS.Crittografa(CAP), clWS.Crittografa(Provincia), clWS.Crittografa(Telefono), clWS.Crittografa(Fax), clWS.Crittografa(professione), clWS.Crittografa(Proviene), RichiedeCd, pwRestituita) Then
                        ' Both attempts failed, so the user is told to retry later and the dialog
                        ' closes with Cancel.
                        MsgBox("In questo momento il servizio automatico di attivazione non risponde per problemi tecnici." & Chr(13) & "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & Chr(13) & "Se il problema persiste contattaci scrivendo a staff@software-house.example, grazie.", MsgBoxStyle.Information, "RalvaLin")
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    Else
                        MsgBox("Grazie per esserti registrato." & Chr(13) & "Una e-mail di conferma ti è stata inviata all'indirizzo " & txtEmail.Text & " che hai specificato." & Chr(13) & "Segui le istruzioni contenute nella mail che hai ricevuto per completare la procedura di registrazione.", MsgBoxStyle.Information, "RalvaLin")
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    MsgBox("Grazie per esserti registrato." & Chr(13) & "Una e-mail di conferma ti è stata inviata all'indirizzo " & txtEmail.Text & " che hai specificato." & Chr(13) & "Segui le istruzioni contenute nella mail che hai ricevuto per completare la procedura di registrazione.", MsgBoxStyle.Information, "RalvaLin")
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' Already registered: a reminder is sent through clWS.InviaEMailDimenticataPW with
                ' the unencrypted address. The method then exits and leaves the dialog open, so
                ' another address can be entered.
                MsgBox("L'utente " & txtEmail.Text & " risulta essere già registrato su www.software-house.example." & Chr(13) & "Utilizza la tua mail e la tua password per la prova gratuita del software." & Chr(13) & "Per tua comodità ti è appena stata spedita una mail per ricordarti i tuoi dati di accesso.", MsgBoxStyle.Information, "RalvaLin")
                clWS.InviaEMailDimenticataPW(txtEmail.Text, True)
                txtEmail.Focus()
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception from the service calls ends here. The message appends Err.Description,
            ' which in a Catch block holds the caught exception's text, and the dialog closes with
            ' Cancel.
            MsgBox("Si è verificato un problema durante il tentativo di connessione al server." & Chr(13) & "Ci scusiamo per il disagio e ti preghiamo di riprovare più tardi." & Chr(13) & "Se il problema persiste contattaci scrivendo a staff@software-house.example, grazie." & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Information, "RalvaLin")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

        updDataWs = Nothing
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRegistrazione_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set in Shown because the control must be visible to accept it; errors are
        ' ignored.
        On Error Resume Next
        'rimetto il focus sull'elenco dei campi
        cmbProfessione.Focus()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' OK stays usable only while the box is checked, and unchecking it disables OK again.
        Me.OK_Button.Enabled = Me.CheckBox1.Checked
    End Sub
End Class
