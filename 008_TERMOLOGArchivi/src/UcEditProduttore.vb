' Edits one producer record: it loads the record from the database into the text boxes and picture
' box, copies the controls back into the record, and saves or deletes it through the data-access
' class. Nuovo, Modifica and Duplica first call their base method and then fill the controls while
' the change listener is suspended, so filling from code does not mark the control as modified.
' After that, any user edit sets Modificato through the listener. Salva writes only after the
' required-field check and the duplicate-name check pass.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl

Public Class UcEditProduttore
    Inherits RensaTra.SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Read once in the constructor, outside design mode, and passed to every load, duplicate
    ''' check, save and delete.
    ''' </summary>
    Dim nomeDB As String = ""

    ''' <summary>
    ''' The record on screen: Nuovo replaces it with a new instance, while Modifica and Duplica
    ''' reload the same instance from the database.
    ''' </summary>
    Dim produttore As Produttore

    Private WithEvents dataListener As DataChangeListener

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Not Me.DesignMode Then
            Me.nomeDB = TERMOLOG.Strumenti.Programma.Nome_db


            produttore = New Produttore()
            dataListener = New RensaTra.Controlli.DataChangeListener


            ' Registration is what lets DataChanged fire for edits in this control's fields.
            dataListener.RegistraControllo(Me)

        End If

    End Sub

    Public Overrides Sub Nuovo()

        MyBase.Nuovo()

        produttore = New Produttore()

        ' Suspending first keeps the clearing of the fields from being reported as a user change.
        dataListener.SospendiListener()
        Me.InitCampiControllo()
        dataListener.AttivaListener()

        txtNome.Focus()

    End Sub

    Public Overrides Sub Modifica(IDElemento As Integer)

        MyBase.Modifica(IDElemento)

        ' Fills the existing instance with the stored values for the given ID before they are
        ' shown.
        produttore.RetrieveFromDb(IDElemento, Me.nomeDB)

        dataListener.SospendiListener()
        Me.WriteCampiToControllo()
        dataListener.AttivaListener()

        txtNome.Focus()

    End Sub

    Public Overrides Sub Duplica(IDElemento As Integer)

        MyBase.Duplica(IDElemento)

        produttore.RetrieveFromDb(IDElemento, Me.nomeDB)

        dataListener.SospendiListener()
        Me.WriteCampiToControllo()
        ' Zeroing the ID detaches the copy from its source record, while every other loaded field
        ' is kept for the new one.
        produttore.ID = 0


        Dim nome As String = "Copia di " & produttore.RagioneSociale
        ' Remove(149) keeps the first 149 characters: a prefixed name of 160 characters becomes
        ' 149, and one of exactly 150 is left as is.
        If nome.Length > 150 Then
            txtNome.Text = nome.Remove(149)
        Else
            txtNome.Text = nome
        End If


        ' The listener resumes only after the new name is set, so a fresh duplicate is not flagged
        ' as modified.
        dataListener.AttivaListener()

        txtNome.Focus()


    End Sub

    Public Overrides Function Salva() As Boolean

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            If Not HelperTextBox.CampiObbligatoriCompilati(Me) Then
                MsgBox(My.Resources.Resources.Uno_o_più_campi_obbligatori_no, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Return False
            End If

            ' The current ID goes with the typed name, and a reported match stops the save before
            ' any control value reaches the record.
            If TERMOLOG.Archivi.ArchivioGenerale.DAProduttore.EsisteProduttore(Me.nomeDB, Me.produttore.ID, txtNome.Text) Then
                Dim msg As String = String.Format(My.Resources.Resources.In_archivio_è_già_presente_un_1, txtNome.Text)
                MsgBox(msg, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Return False
            End If

            ' Controls are copied into the record only after both checks pass, so a rejected save
            ' leaves the record unchanged.
            Me.ReadCampiFromControllo()


            Me.produttore.WriteOnDB(Me.nomeDB)

            ' An ID still 0 after the write becomes -1; for example, 42 stays 42 and 0 becomes -1.
            Me.IDElemento = CInt(IIf(produttore.ID = 0, -1, produttore.ID))

            Return MyBase.Salva()


        Catch ex As Exception

            ' Any exception is logged and reported as a failed save, and the Finally block
            ' restores the cursor on every path, early returns included.
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

            Return False

        Finally

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Function

    Public Overrides Function Elimina() As Boolean

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            ' Deletes by the ID of the loaded record; on false the base Elimina is not called.
            Dim ok As Boolean = ArchivioGenerale.DAProduttore.Delete(Me.nomeDB, produttore.ID)

            If Not ok Then Return False

            Return MyBase.Elimina

        Catch ex As Exception

            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

            Return False

        Finally

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Function

    Public Overrides Sub InviaMail()
        Me.InviaEMail(txtMail.Text)
    End Sub

    '----------------------------------------------------------------------------------------------
    'REGION : inizializzazione / trasferimento da e a controllo
    '----------------------------------------------------------------------------------------------
#Region "inizializzazione / trasferimento da e a controllo"

    Private Sub InitCampiControllo()

        txtNome.Text = ""
        txtMail.Text = ""
        txtSito.Text = ""
        txtTel.Text = ""
        txtFax.Text = ""

        txtNote.Text = ""

        ' Clearing the image sets it to Nothing.
        pictureBox.Immagine = Nothing

    End Sub

    Private Sub WriteCampiToControllo()

        ' A failure here is logged and swallowed, so the fields after the failing one keep their
        ' previous text.
        Try

            txtNome.Text = produttore.RagioneSociale
            txtMail.Text = produttore.Email
            txtSito.Text = produttore.Sito
            txtTel.Text = produttore.Telefono
            txtFax.Text = produttore.Fax
            txtNote.Text = produttore.Note

            pictureBox.ByteImmagine = produttore.Immagine

        Catch ex As Exception

            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try

    End Sub

    Private Sub ReadCampiFromControllo()


        produttore.RagioneSociale = txtNome.Text
        produttore.Email = txtMail.Text
        produttore.Sito = txtSito.Text
        produttore.Telefono = txtTel.Text
        produttore.Fax = txtFax.Text
        produttore.Note = txtNote.Text

        produttore.Immagine = pictureBox.ByteImmagine

    End Sub

#End Region

    ''' <summary>
    ''' Only Ctrl+S and Escape count as shortcuts.
    ''' </summary>
    Private Function IsShortcutDaGestire(e As System.Windows.Forms.KeyEventArgs) As Boolean

        If (e.Control AndAlso e.KeyCode = Keys.S) Then Return True

        If (e.KeyCode = Keys.Escape) Then Return True

        Return False

    End Function

    Private Sub InviaEMail(mail As String)

        Try

            ' The only checks are that the text is non-empty and contains "@"; otherwise a message
            ' is shown instead.
            If Not String.IsNullOrEmpty(mail) AndAlso mail.Contains("@") Then

                Process.Start("mailto: " & mail)

            Else
                MsgBox(My.Resources.Resources.Indirizzo_email_non_presente_o, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            End If

        Catch ex As Exception

            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

        End Try

    End Sub


    Private Sub DataChanged(controllo As System.Windows.Forms.Control, modificato As Boolean) Handles dataListener.DataChanged

        ' The modificato argument is ignored, and any reported change sets the flag to True.
        Me.Modificato = True

    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNome.KeyDown, txtNote.KeyDown, txtTel.KeyDown, txtFax.KeyDown, txtSito.KeyDown, txtMail.KeyDown


        If IsShortcutDaGestire(e) Then
            ' Shortcut keys are forwarded through the base class's RaiseKeyDownShortcut, and other
            ' keys are left to the text box.
            Me.RaiseKeyDownShortcut(e)
        End If


    End Sub

    Private Sub LinkMail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkMail.LinkClicked
        Me.InviaEMail(txtMail.Text)

    End Sub

    Private Sub LinkSito_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSito.LinkClicked
        Dim controlloConnessione As Boolean = True

        Dim indirizzoIP As String = ""
        ' Nothing happens unless ConnessoInternet returns true. The site field is opened first; if
        ' it is empty, a search on the trimmed, escaped name is opened, for example "Acme Spa "
        ' becomes q=Acme%20Spa.
        If TERMOLOG.Strumenti.Programma.ConnessoInternet(controlloConnessione, indirizzoIP) Then

            Try

                If Not String.IsNullOrEmpty(txtSito.Text) Then
                    Process.Start(txtSito.Text)
                ElseIf Not String.IsNullOrEmpty(txtNome.Text) Then
                    Dim stringa_aperta_google As String = "https://www.google.it/search?q=" & Uri.EscapeDataString(txtNome.Text.Trim)
                    System.Diagnostics.Process.Start(stringa_aperta_google)
                Else
                    MsgBox(My.Resources.Resources.Indirizzo_web_non_presente_o_n, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                End If

            Catch ex As Exception

                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)

            End Try

        Else

            Exit Sub


        End If


    End Sub

End Class
