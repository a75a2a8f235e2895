' Lets the user activate a product by typing the activation key by hand. The key is checked with
' Valida, and on success it is stored with contact details under the product's per-user registry
' subkey. On load, the form reads the serial, customer code and email value from that same subkey,
' adds the current fingerprint, and writes a summary into txtFingerPrint. Button1 copies that
' summary for a support request. prodottoSoft must be set before the form loads, since it names
' the subkey. Callers read DialogResult: Yes when a key is accepted, Cancel when the user gives
' up.
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Soft_Activate
Public Class frmAbilitazioneManuale
    ''' <summary>
    ''' Appended to the registry path in both the OK handler and the load routine, so it selects
    ''' which product's settings are read and written.
    ''' </summary>
    Public prodottoSoft As String
    Public fingerPrintSoft As String


    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' Any runtime error in this handler, including from registry calls, moves execution to the
        ' next statement instead of leaving the handler.
        On Error Resume Next

        Dim SottoChiaveSoftware As RegistryKey

        'apro chiave di registro
        SottoChiaveSoftware = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, True)

        ' Dashes are stripped before the emptiness test, so input such as "----" counts as blank
        ' and closes the form with Cancel.
        If Trim(txtChiave.Text.Replace("-", "")).Length = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            SottoChiaveSoftware.Close()
            Me.Close()
            Exit Sub
        End If

        ' The raw text, dashes included, must be exactly 41 characters. Answering Yes keeps the
        ' form open for another try, and No cancels.
        If Not txtChiave.Text.Length = 41 Then
            'Messaggio
            If MsgBox(My.Resources.Hai_inserito_un_codice_di_atti1, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "RalvaLin") = MsgBoxResult.Yes Then
                SottoChiaveSoftware.Close()
                Exit Sub
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                SottoChiaveSoftware.Close()
                Me.Close()

                Exit Sub
            End If
        End If

        ' The fingerprint is recomputed and saved before validation, so it is written even when
        ' the key is then rejected.
        fingerPrintSoft = getFingerPrint()
        SottoChiaveSoftware.SetValue("fingerPrint", fingerPrintSoft)
        ' A result of Nothing means the key was rejected for this fingerprint.
        Dim cr = Valida(fingerPrintSoft, txtChiave.Text, True)

        If cr IsNot Nothing Then
            Dim email As String = SottoChiaveSoftware.GetValue("email")
            ' The key is saved in upper case. Contact fields are stored only after a successful
            ' validation.
            SottoChiaveSoftware.SetValue("licenza", txtChiave.Text.ToUpper)
            SottoChiaveSoftware.SetValue("Nome", txtNome.Text)
            SottoChiaveSoftware.SetValue("Indirizzo", txtIndirizzo.Text)
            SottoChiaveSoftware.SetValue("Cap", txtCap.Text)
            SottoChiaveSoftware.SetValue("Citta", txtCitta.Text)
            SottoChiaveSoftware.SetValue("Provincia", txtProv.Text)

            SottoChiaveSoftware.Close()
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
            Exit Sub
        End If

        'Licenza non valida
        If MsgBox(My.Resources.Hai_inserito_un_codice_di_atti2, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "RalvaLin") = MsgBoxResult.Yes Then
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            SottoChiaveSoftware.Close()
            Me.Close()

            Exit Sub
        End If


    End Sub

    Private Sub btnTermina_Click(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Application.Exit()
    End Sub

    Private Sub frmAbilitazioneManuale_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ScrivitestoPerTicket()
    End Sub
    Private Sub ScrivitestoPerTicket()
        Dim sk As RegistryKey
        sk = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, False)

        With sk
            Dim email As String = .GetValue("email")
            Dim seriale As String = .GetValue("Password")
            Dim codiceCliente As Integer
            ' Computed fresh on each call rather than read from the stored fingerPrint value.
            Dim fingerPrint As String = Soft_Activate.getFingerPrint()

            ' A missing value or one that cannot convert to Integer leaves codiceCliente at 0, so
            ' the customer-code line is omitted.
            Try
                codiceCliente = .GetValue("codiceCliente")
            Catch ex As Exception
            End Try

            If codiceCliente <> 0 Then
                txtFingerPrint.Text = "Codice cliente: " & codiceCliente
            Else
                txtFingerPrint.Text = ""
            End If

            txtFingerPrint.Text &= "  Prodotto: " & prodottoSoft & vbCrLf
            txtFingerPrint.Text &= "  Numero di serie: " & seriale & vbCrLf
            txtFingerPrint.Text &= "  Codice di abilitazione: " & email & vbCrLf
            txtFingerPrint.Text &= "  Fingerprint: " & fingerPrint

            ' Prefills contact fields from an earlier activation. A failed read stops the
            ' remaining fields from being filled.
            Try
                txtNome.Text = .GetValue("Nome")
                txtIndirizzo.Text = .GetValue("Indirizzo")
                txtCap.Text = .GetValue("Cap")
                txtCitta.Text = .GetValue("Citta")
                txtProv.Text = .GetValue("Provincia")
            Catch ex As Exception

            End Try

            .Close()
        End With

        ' Keeps the summary from appearing selected when the form is shown.
        txtFingerPrint.SelectionLength = 0
    End Sub


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        Clipboard.SetText(txtFingerPrint.Text)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        ' Rebuilds the summary first so the clipboard gets the current registry values, even if
        ' the text box was edited.
        ScrivitestoPerTicket()
        Clipboard.SetText("Richiesta di abilitazione manuale" & vbNewLine & vbNewLine & txtFingerPrint.Text)
        MsgBox("Ho copiato i tuoi dati negli appunti. Apri il ticket, poi incolla gli appunti nel campo 'Descrivi il tuo problema'")
        Dim url As String
        url = "https://www.assistenza.example/servizio-di-assistenza-tecnica/login"
        ' Hands the support address to the shell, which normally opens the default browser.
        Process.Start(url)
    End Sub


End Class
