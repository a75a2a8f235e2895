' Lets a user view and edit their cloud profile in a modal dialog that closes with OK or Cancel.
' Init_Form, called from the constructor, sets up the loading panel, the combos, the text limits
' and the default picture. On Load, if no user object was supplied, a BackgroundWorker runs
' GetUtente to read the profile with the stored credentials, and on completion Mostra fills the
' controls and hides the loading panel. Otherwise Mostra runs at once. OK validates the input with
' Controlla, then Registra copies the controls back into Utente and writes it to the cloud. The
' picture box Tag records whether a custom image is set.
Imports System.ComponentModel

Public Class frmCloud_Utente
    Inherits RensaTra.LogicalForm

#Region "VARIABILI PRIVATE"

    ''' <summary>
    ''' The email and password. GetUtente reads the profile with them and Registra writes it back
    ''' with them.
    ''' </summary>
    Private pUserName As String
    Private pPwd As String

    ''' <summary>
    ''' Supplied by the second constructor or loaded in the background by GetUtente. Mostra reads it
    ''' and Registra writes into it.
    ''' </summary>
    Private Utente As Cloud.UtenteCloud

#End Region

#Region "PROPRIETA' PUBBLICHE"

#End Region

#Region "METODI PUBBLICI"

    Public Sub New(ByVal email As String, ByVal pwd As String)
        InitializeComponent()

        pPwd = pwd
        pUserName = email

        Init_Form()
    End Sub

    ''' <summary>
    ''' Me.New runs Init_Form before Utente is assigned. The Load handler, which runs later, sees
    ''' the object and skips the background read.
    ''' </summary>
    Public Sub New(ByVal _utente As Cloud.UtenteCloud)
        Me.New(_utente.Email, _utente.Password)

        Utente = _utente

    End Sub

#End Region

#Region "METODI PRIVATI"

    Private Sub Init_Form()
        ' On Error Resume Next skips any statement that fails and carries on with the next one.
        ' This applies to every routine that starts with it.
        On Error Resume Next

        pnlCaricamento.Dock = DockStyle.Fill
        pnlCaricamento.BringToFront()
        pnlCaricamento.Visible = False

        ' The marquee bar is half the panel's width and sits just above its vertical centre. For
        ' an 800x600 panel it is 400 wide, with x = 400 - 200 = 200 and y = 300 - 25 = 275.
        ProgressBar.Size = New Size(pnlCaricamento.Width / 2, 25)
        ProgressBar.Location = New Point(pnlCaricamento.Width / 2 - ProgressBar.Width / 2, pnlCaricamento.Height / 2 - ProgressBar.Height)
        ProgressBar.Text = "Caricamento dei dati in corso.."
        ProgressBar.TextVisible = True
        ProgressBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        ProgressBar.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee

        CaricaComboProfessioni()
        CaricaComboProvince()

        Init_TextBox(txtNome, "Nome")
        Init_TextBox(txtCognome, "Cognome")
        Init_TextBox(txtNickname, "NickName")

        Init_TextBox(txtCitta, "Città")
        ToolTip1.SetToolTip(txtCitta, "Digita e premi INVIO per compilare automaticamente CAP e provincia")
        Init_TextBox(txtCAP, "CAP", 5)

        Init_TextBox(txtIndirizzo, "Indirizzo")
        Init_TextBox(txtTelefono, "Telefono", 50)
        Init_TextBox(txtFax, "Fax", 50)

        Init_TextBox(txtNote, "Note")

        pctImmagineUtente.Tag = ""
        pctImmagineUtente.Image = My.Resources.accedi_grande
        pctImmagineUtente.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(pctImmagineUtente, "Clicca per selezionare un'immagine profilo")

    End Sub

    ''' <summary>
    ''' MaxLength is 100 unless a caller passes a limit, such as 5 for CAP or 50 for the phone and
    ''' fax fields.
    ''' </summary>
    Private Sub Init_TextBox(ByRef txt As DevComponents.DotNetBar.Controls.TextBoxX, ByVal watermark As String, Optional ByVal lenght As Integer = 100)
        On Error Resume Next

        txt.WatermarkText = watermark
        txt.MaxLength = lenght

    End Sub

    Private Sub CaricaComboProfessioni()
        On Error Resume Next

        cmbProfessione.WatermarkText = "Seleziona una professione..."
        cmbProfessione.MaxLength = 100

        cmbProfessione.BeginUpdate()

        cmbProfessione.Items.Clear()
        cmbProfessione.Items.Add("Ingegnere")
        cmbProfessione.Items.Add("Architetto")
        cmbProfessione.Items.Add("Geometra")
        cmbProfessione.Items.Add("Geologo")
        cmbProfessione.Items.Add("Perito")
        cmbProfessione.Items.Add("Studente di ingegneria")
        cmbProfessione.Items.Add("Studente di architettura")
        cmbProfessione.Items.Add("Studente di Ist. Geometri")
        cmbProfessione.Items.Add("Studente di Ist. Tecnico")
        cmbProfessione.Items.Add("Rivenditore")
        cmbProfessione.Items.Add("Impresa")
        cmbProfessione.Items.Add("Altro")

        cmbProv.DropDownStyle = ComboBoxStyle.DropDownList

        cmbProfessione.EndUpdate()

    End Sub

    Private Sub CaricaComboProvince()
        On Error Resume Next

        cmbProv.WatermarkText = "Prov"
        cmbProv.MaxLength = 2

        cmbProv.BeginUpdate()

        ' The DataSource must be released before Items.Clear, because WinForms does not allow the
        ' item list of a data-bound combo to be changed.
        cmbProv.DataSource = Nothing
        cmbProv.ValueMember = ""
        cmbProv.DisplayMember = ""
        cmbProv.Items.Clear()

        Dim Province As DataTable = Archivi.ArchivioGenerale.DAComune.GetProvinceOrder(Strumenti.Programma.Nome_db, "Sigla")

        ' If the province query returns nothing, the combo stays empty and unbound. Controlla then
        ' cannot pass, because it requires a province.
        If Province Is Nothing Then
            cmbProv.EndUpdate()
            Exit Sub
        End If

        cmbProv.DropDownStyle = ComboBoxStyle.DropDownList
        cmbProv.DataSource = Province
        ' Binding by IDProvincia lets txtCitta_KeyDown select a province by ID. Showing Sigla
        ' makes cmbProv.Text the abbreviation that Registra saves and Mostra restores.
        cmbProv.ValueMember = "IDProvincia"
        cmbProv.DisplayMember = "Sigla"

        cmbProv.EndUpdate()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so no control is touched here. With no internet connection it
    ''' returns without reading anything.
    ''' </summary>
    Private Sub GetUtente()
        On Error Resume Next

        Dim ConnessioneFallita As Boolean = False
        Dim errore As String = ""
        If Not Strumenti.Programma.ConnessoInternet(ConnessioneFallita, errore) Then
            Exit Sub
        End If

        If Utente Is Nothing Then
            Utente = New Cloud.UtenteCloud
            Utente.ReadFromCloud(pUserName, pPwd)
        End If

        If Utente Is Nothing OrElse Not Utente.Valido Then

            ' Closing the form must happen on the UI thread, so the call is marshalled with Invoke
            ' when the read produced no valid user.
            Me.Invoke(New MethodInvoker(AddressOf ChiudiSenzaUtente))

        End If

    End Sub

    Private Sub ChiudiSenzaUtente()
        MsgBox(My.Resources.Per_utilizzare_il_servizio_dev, MsgBoxStyle.Information, My.Resources.Attenzione)

        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. The failure shows a message,
    ''' focuses the offending control and returns False. IsNullOrEmpty accepts text made only of
    ''' spaces.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        If cmbProfessione.SelectedIndex = -1 Then
            MsgBox(My.Resources.E_necessario_selezionare_la_pr, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbProfessione.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(txtNome.Text) Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(txtCognome.Text) Then
            MsgBox(My.Resources.E_necessario_inserire_il_cogno, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtCognome.Focus()
            Return False
        End If

        If cmbProv.SelectedIndex >= 0 Then

        Else
            MsgBox(My.Resources.E_necessario_inserire_la_provi, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbProv.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(txtTelefono.Text) Then
            MsgBox("Il numero di telefono è necessario", MsgBoxStyle.Information, My.Resources.Attenzione)
            txtTelefono.Focus()
            Return False
        End If

        If String.IsNullOrEmpty(txtNickname.Text) Then
            MsgBox("Il nickname o nome alternativo è obbligatorio", MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNickname.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Called by OK_Button_Click only after Controlla succeeds. It returns True only when
    ''' WriteOnCloud succeeds, and the cursor is reset on both outcomes.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        With Utente

            .Professione = cmbProfessione.Text
            .Nome = txtNome.Text
            .Cognome = txtCognome.Text
            .Citta = txtCitta.Text
            .CAP = txtCAP.Text
            .Provincia = cmbProv.Text

            .Indirizzo = txtIndirizzo.Text
            .Telefono = txtTelefono.Text
            .Fax = txtFax.Text

            .NickName = txtNickname.Text

            .Descrizione = txtNote.Text

            ' A non-empty Tag means a custom image is shown, either one picked by the user or one
            ' loaded by Mostra with Tag "-". That image is stored on the user and saved locally as
            ' JPEG at its displayed thumbnail size.
            If pctImmagineUtente.Tag <> "" Then
                .Image = pctImmagineUtente.Image
                'salvo l'immagine in locale
                pctImmagineUtente.Image.Save(Strumenti.Programma.Nome_ImmagineAccount, System.Drawing.Imaging.ImageFormat.Jpeg)
            Else
                ' With the default picture shown, the image reference is cleared and any locally
                ' saved account image is removed.
                .Immagine = ""
                If IO.File.Exists(Strumenti.Programma.Nome_ImmagineAccount) Then
                    IO.File.Delete(Strumenti.Programma.Nome_ImmagineAccount)
                End If
            End If

        End With

        Dim errore As String = String.Empty
        If Utente.WriteOnCloud(pUserName, pPwd, errore) Then
            Me.Cursor = Cursors.Default
            Return True
        Else
            ' Shows whatever text errore holds after the failed write. The dialog stays open so
            ' the user can retry.
            MsgBox(errore, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Me.Cursor = Cursors.Default
            Return False
        End If

    End Function

    Private Sub Mostra()
        On Error Resume Next

        With Utente

            cmbProfessione.Text = .Professione

            txtNome.Text = .Nome
            txtCognome.Text = .Cognome

            txtCitta.Text = .Citta
            txtCAP.Text = .CAP
            ' Setting Text on the drop-down-list combo selects the item whose displayed Sigla
            ' matches the stored province.
            cmbProv.Text = .Provincia

            txtIndirizzo.Text = .Indirizzo
            txtTelefono.Text = .Telefono
            txtFax.Text = .Fax

            txtNickname.Text = .NickName
            txtNote.Text = .Descrizione

            ' The loaded image is shown only when the user has one. Tag "-" makes a later Registra
            ' keep it and save it again locally.
            If Not String.IsNullOrEmpty(.Immagine) Then
                pctImmagineUtente.Image = .Image
                pctImmagineUtente.Tag = "-"
            End If

        End With

        Me.Text = "Utente Contoso: " & Utente.Email

        txtNome.Focus()

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        If Not Controlla() Then Exit Sub

        If Not Registra() Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' When Enter is pressed on a non-empty city name, the city is looked up in the local database.
    ''' A match with ID &gt; 0 fills the CAP and selects the province by its ID through the binding
    ''' set in CaricaComboProvince.
    ''' </summary>
    Private Sub txtCitta_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCitta.KeyDown
        On Error Resume Next

        If e.KeyCode <> Keys.Enter Then Exit Sub

        If String.IsNullOrEmpty(txtCitta.Text) Then Exit Sub

        Dim Comune As New Elementi.Comune

        Comune.RetrieveFromDbSqlCE(txtCitta.Text, Strumenti.Programma.Nome_db)

        If Comune.ID > 0 Then
            txtCAP.Text = Comune.CAP
            cmbProv.SelectedValue = Comune.IDProvincia
        End If

    End Sub

    Private Sub pctImmagineUtente_Click(sender As Object, e As EventArgs) Handles pctImmagineUtente.Click
        On Error Resume Next

        Dim NomeImmagine As String = Strumenti.Programma.ChiediFileImmagine(My.Computer.FileSystem.SpecialDirectories.MyPictures, False)

        If NomeImmagine <> "" AndAlso IO.File.Exists(NomeImmagine) Then
            ' The picked file is scaled to the picture box size, and its path in Tag marks the
            ' image as custom for Registra.
            Dim Immagine As Image = Strumenti.Immagini.CaricaImmagineThumb(NomeImmagine, New Rectangle(0, 0, pctImmagineUtente.Size.Width, pctImmagineUtente.Size.Height))
            pctImmagineUtente.Image = Immagine
            pctImmagineUtente.Tag = NomeImmagine
        End If

    End Sub

    Private Sub pctImmagineUtente_Paint(sender As Object, e As PaintEventArgs) Handles pctImmagineUtente.Paint

        ' The silver border is drawn at width-1 and height-1 because DrawRectangle extends one
        ' pixel past the given size, so full dimensions would clip the right and bottom edges.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagineUtente.Width - 1, pctImmagineUtente.Height - 1)

    End Sub

    Private Sub LinkEliminaImmagine_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkEliminaImmagine.LinkClicked

        ' Resetting Tag to empty makes the next Registra clear the stored image and delete the
        ' local copy.
        pctImmagineUtente.Tag = ""
        pctImmagineUtente.Image = My.Resources.accedi_grande

    End Sub

    ''' <summary>
    ''' Created only in the Load handler, and only when no user object was passed in. In every other
    ''' case it stays Nothing.
    ''' </summary>
    Private WithEvents WorkerUtente As BackgroundWorker

    Private Sub WorkerUtente_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerUtente.DoWork
        On Error Resume Next

        GetUtente()

    End Sub

    Private Sub WorkerUtente_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerUtente.RunWorkerCompleted
        On Error Resume Next

        ' RunWorkerCompleted is raised on the UI thread, so filling the controls and hiding the
        ' loading panel is done here rather than in DoWork.
        Mostra()

        pnlCaricamento.Visible = False

    End Sub

    Private Sub frmCloud_Utente_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next

        If Utente Is Nothing Then
            pnlCaricamento.Visible = True
            WorkerUtente = New ComponentModel.BackgroundWorker
            WorkerUtente.WorkerSupportsCancellation = True
            WorkerUtente.RunWorkerAsync()

        Else
            Mostra()

        End If

    End Sub

    Private Sub frmCloud_Utente_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        On Error Resume Next

        ' CancelAsync only requests cancellation, by setting CancellationPending. It is called
        ' only while a background read is still running.
        If WorkerUtente IsNot Nothing AndAlso WorkerUtente.IsBusy Then
            WorkerUtente.CancelAsync()
        End If

    End Sub

#End Region

End Class
