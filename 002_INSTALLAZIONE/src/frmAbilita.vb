''' <summary>
''' Activation dialog that pairs a serial number with an enabling code, stores the pair in the
''' general options, then activates the product on a BackgroundWorker. It shows the progress panel
''' while the worker runs. Data flows from the load or OK button through Controlla and Registra to
''' DoWork, which gets "serial|code", and on to RunWorkerCompleted, which closes the dialog with OK
''' only when the registry afterwards holds an expiry above zero and non-empty options.
''' PanelAbi.Visible is the shared flag meaning activation is running, and FormClosing checks it.
''' </summary>
Public Class frmAbilita

    Dim elencoAbi As List(Of String)
    Sub New()

        ' Chiamata necessaria per la finestra di progettazione.
        InitializeComponent()
        btnOk.Text = My.Resources.Abilita
        elencoAbi = TERMOLOG.Strumenti.Programma.opzioniGenerali.abilitazioni.getListaNumeriDiSerie

        PanelAbi.BringToFront()
    End Sub

    Private Sub frmAbilita_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNserie.Focus()
    End Sub
    Private Sub frmAbilita_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If PanelAbi.Visible Then
            ' Closing while the progress panel is visible asks first; answering No cancels the
            ' close so the activation keeps running.
            If MsgBox("Vuoi interrompere l'attivazione? Potrai comunque farla in un secondo momento", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmAbilita_Load(sender As Object, e As EventArgs) Handles Me.Load

        On Error Resume Next

        ' Exactly two command-line arguments are taken as serial and code and activated at once,
        ' skipping Controlla; any other count fills the fields from the stored credentials
        ' instead.
        If My.Application.CommandLineArgs.Count = 2 Then
            txtNserie.Text = My.Application.CommandLineArgs(0)
            txtCodAbilit.Text = My.Application.CommandLineArgs(1)
            Registra()
        Else
            Mostra()
        End If

    End Sub

    Private Sub txtNserie_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtNserie.SelectionChangeCommitted
        On Error Resume Next
        ' Picking a stored serial fills in its saved code; On Error Resume Next hides the failure
        ' when no item is selected.
        txtCodAbilit.Text = TERMOLOG.Strumenti.Programma.opzioniGenerali.abilitazioni.getPwdFromEmail(txtNserie.SelectedItem.ToString)
        MostraElimina()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        If Not Controlla() Then Exit Sub
        Registra()

    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCodAbilit_TextChanged(sender As Object, e As EventArgs) Handles txtCodAbilit.TextChanged
        On Error Resume Next
        txtCodAbilit.Text = txtCodAbilit.Text.Replace(" ", "")
        ' OK is enabled only for codes longer than 10 characters after spaces are removed, so an
        ' 11-character code enables it but a 10-character one does not.
        btnOk.Enabled = (txtCodAbilit.Text.Length > 10)
    End Sub

    Private Sub txtCodAbilit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodAbilit.KeyDown, txtNserie.KeyDown
        If e.KeyCode = Keys.Space Then e.SuppressKeyPress = True
        ' KeyDown fires before the key changes the text, so the delete button reflects the text as
        ' it was before this key.
        If sender Is txtNserie Then MostraElimina()
    End Sub

    Private Sub txtnSerie_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNserie.KeyPress

        ' Setting Handled to True discards the typed character, so the helper's result decides
        ' which keys reach the serial box.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithoutDecimalOnly(e.KeyChar, sender.Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TERMOLOG.Strumenti.Supporto.TicketRapidi(txtNserie.Text, txtCodAbilit.Text)
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        On Error Resume Next
        ' The argument is built in Registra as serial, "|" and code; only the first two pieces
        ' after splitting are used.
        Dim nSerie As String = e.Argument.ToString.Split("|"c)(0)
        Dim CodAbi As String = e.Argument.ToString.Split("|"c)(1)

        Obrerel.Abilitazione32.ClGestioneAbi32.AttivaProdotto(nSerie, CodAbi, 0)

        Dim scadenza As Integer
        Dim opzioni As String = ""
        '----------------leggo la scadenza dal registry
        Obrerel.Abilitazione32.ClGestioneAbi32.LeggiRegistry(scadenza, opzioni)

        ' Success is judged by the registry afterwards, not by AttivaProdotto: an expiry above
        ' zero and non-empty options are both required.
        e.Result = (scadenza > 0 AndAlso opzioni <> "")

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next

        ' If the worker failed, reading Result raises an error that Resume Next skips, so EsitoOK
        ' stays False and the failure message is shown.
        Dim EsitoOK As Boolean = CBool(e.Result)
        ' The panel is hidden before Close so FormClosing does not ask for confirmation.
        PanelAbi.Visible = False
        btnOk.Enabled = True
        Application.DoEvents()
        If EsitoOK Then
            Obrerel.Abilitazione32.ClGestioneAbi32.MettiLicenzaInAggiornamento(False)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox("Attivazione di TERMOLOG non riuscita. Verifica numero di serie e codice di abilitazione", MsgBoxStyle.Exclamation, My.Resources.Abilitazione)
        End If

    End Sub


    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        ' The list and fields are cleared only when the stored options report the serial was
        ' removed.
        If TERMOLOG.Strumenti.Programma.opzioniGenerali.abilitazioni.eliminaNumeroDiSerie(txtNserie.Text) Then
            TERMOLOG.Strumenti.OpzioniNew.Salva()
            txtNserie.Items.Remove(txtNserie.Text)
            txtNserie.Text = ""
            txtCodAbilit.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The pair is saved to the options before the connection check, so it is kept even when
    ''' activation cannot start.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        TERMOLOG.Strumenti.Programma.opzioniGenerali.abilitazioni.aggiungi(txtNserie.Text, txtCodAbilit.Text)
        TERMOLOG.Strumenti.OpzioniNew.Salva()

        Dim ConnessoInternet As Boolean = False
        Dim testo As String = ""
        If TERMOLOG.Strumenti.Programma.ConnessoInternet(ConnessoInternet, testo) Then

            Obrerel.Abilitazione32.ClGestioneAbi32.PreparaRegistry(txtNserie.Text, txtCodAbilit.Text, chkScuole.Checked)

            btnOk.Enabled = False
            PanelAbi.Visible = True
            PanelAbi.BringToFront()
            Application.DoEvents()
            ' The panel becomes visible before the worker starts, which is what makes FormClosing
            ' ask for confirmation during the run.
            BackgroundWorker1.RunWorkerAsync(txtNserie.Text & "|" & txtCodAbilit.Text)
        Else
            MsgBox("Per completare l'attivazione di TERMOLOG è necessaria una connessione ad internet", MsgBoxStyle.Information, My.Resources.Abilitazione)
        End If

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Dim nserie As String, codAbi As String
        Obrerel.Abilitazione32.ClGestioneAbi32.LeggiCredenziali(nserie, codAbi)
        txtCodAbilit.Text = codAbi
        txtNserie.Text = nserie
        Dim elenco = TERMOLOG.Strumenti.Programma.opzioniGenerali.abilitazioni.getListaNumeriDiSerie
        txtNserie.Items.AddRange(elenco.ToArray)
        MostraElimina()
    End Sub

    Private Function Controlla() As Boolean
        On Error Resume Next

        ' Validation is checked first and is the only failure with a message. A valid login can
        ' still fail silently when the code is shorter than 10 characters or the serial is
        ' non-numeric or below 1000 (for example 999 fails and 1000 passes).
        Controlla = Obrerel.Abilitazione32.ClGestioneAbi32.validaLogin(txtCodAbilit.Text, txtNserie.Text)
        If Not Controlla Then
            MsgBox("Numero di serie o codice di abilitazione non sono corretti. Verifica e correggi", MsgBoxStyle.Exclamation, "Attenzione")
            Return False
        End If

        Controlla = txtCodAbilit.Text.Length >= 10 AndAlso IsNumeric(txtNserie.Text) AndAlso Not CInt(txtNserie.Text) < 1000

    End Function

    Private Sub MostraElimina()
        On Error Resume Next

        ' The delete button appears only when the typed text exactly matches a stored serial in
        ' the list.
        If txtNserie.Items.Contains(txtNserie.Text) Then
            btnElimina.Visible = True
        Else
            btnElimina.Visible = False
        End If

    End Sub

End Class
