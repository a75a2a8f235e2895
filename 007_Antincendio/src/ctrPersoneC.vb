' Fills two groups of text boxes, one for an installer person and one for a company, from the
' contacts archive. A record gets there either through the selection dialog or when typed text
' matches a key in the shared clAutocomplete instance. Init_Controllo puts the boxes in suggest
' mode and binds them to that instance's lists. The archive buttons open the edit dialog, then
' reload the instance and bind again. Each TextChanged handler turns the typed text into an ID
' through a dictionary, then copies the fields of the record with that ID.
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Strumenti
Imports TERMOLOG.Archivi.Elementi
Partial Public Class ctrPersoneC
    Inherits LogicalUserControl
    ''' <summary>
    ''' Runs the base setup first. The three boxes use CustomSource, so they suggest only from the
    ''' lists assigned in settaAutocomplete, which is called last.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        btnSelezionaPersona.Image = clGlobal.Immagini.Menu_PERSONA
        btnArchivioPersone.Image = clGlobal.Immagini.Menu_MODIFICA

        btnSelezionaImpresa.Image = clGlobal.Immagini.Menu_AZIENDA
        btnArchivioImprese.Image = clGlobal.Immagini.Menu_MODIFICA


        Installatore_Nome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Installatore_Nome.AutoCompleteMode = AutoCompleteMode.Suggest

        Installatore_Cognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Installatore_Cognome.AutoCompleteMode = AutoCompleteMode.Suggest

        Impresa_RagioneSociale.AutoCompleteSource = AutoCompleteSource.CustomSource
        Impresa_RagioneSociale.AutoCompleteMode = AutoCompleteMode.Suggest

        Call settaAutocomplete()

    End Sub

    ''' <summary>
    ''' Leaving out the subtitle sets its label to an empty string, which clears any earlier
    ''' subtitle.
    ''' </summary>
    Public Sub settaTitolo(titolo As String, Optional sottotitolo As String = "")
        labelTitolo.Text = titolo
        labelSottotitolo.Text = sottotitolo
    End Sub

    ''' <summary>
    ''' When the selection dialog returns -1, the method exits and the installer boxes keep their
    ''' current text. Otherwise a new clAnagrafica is loaded from the database by the returned ID,
    ''' and the filled-in out parameter is ignored. Only the home (abitazione) address fields are
    ''' used.
    ''' </summary>
    Private Sub caricaAnagraficaInstallatore()
        Dim idPersona As Integer
        Dim anagrafica As clAnagrafica = Nothing
        idPersona = TERMOLOG.Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(anagrafica)
        If idPersona = -1 Then Exit Sub
        Dim anag As New clAnagrafica
        anag.RetrieveFromDbSqlce(idPersona, False)

        Installatore_Cognome.Text = anag.Cognome
        Installatore_Nome.Text = anag.Nome
        Installatore_indirizzo.Text = anag.indirizzo_abitazione
        Installatore_civico.Text = anag.CivicoAbitazione
        Installatore_CAP.Text = anag.cap_abitazione
        Installatore_comune.Text = anag.Comune_Abitazione.Nome
        Installatore_provincia.Text = anag.Comune_Abitazione.Provincia

        Installatore_telefono.Text = anag.Telefono
    End Sub

    ''' <summary>
    ''' Uses the same person selection as the installer. Here the record's Nome becomes the company
    ''' name, and the office (studio) address, email, VAT number and CCIAA registration are copied.
    ''' </summary>
    Private Sub caricaAnagraficaImpresa()
        Dim idPersona As Integer
        Dim anagrafica As clAnagrafica = Nothing
        idPersona = TERMOLOG.Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(anagrafica)
        If idPersona = -1 Then Exit Sub
        Dim anag As New clAnagrafica
        anag.RetrieveFromDbSqlce(idPersona, False)

        Impresa_RagioneSociale.Text = anag.Nome

        ' The sector box is emptied on every load, so the previous company's value does not carry
        ' over.
        Impresa_Settore.Text = String.Empty

        Impresa_Indirizzo.Text = anag.indirizzo_studio
        Impresa_Civico.Text = anag.CivicoStudio
        Impresa_CAP.Text = anag.cap_studio
        Impresa_Comune.Text = anag.Comune_Studio.Nome
        Impresa_Provincia.Text = anag.Comune_Studio.Provincia

        Impresa_Telefono.Text = anag.Telefono
        Impresa_mail.Text = anag.email
        Impresa_PIVA.Text = anag.piva
        Impresa_CCIAA.Text = anag.IscrizioneCCIAA

    End Sub

    ''' <summary>
    ''' The name box gets listanomiCognomi and the surname box gets listaCognomiNomi. This must run
    ''' again after ricarica so the boxes use the reloaded lists.
    ''' </summary>
    Private Sub settaAutocomplete()
        Installatore_Nome.AutoCompleteCustomSource = clAutocomplete.getInstance.listanomiCognomi
        Installatore_Cognome.AutoCompleteCustomSource = clAutocomplete.getInstance.listaCognomiNomi

        Impresa_RagioneSociale.AutoCompleteCustomSource = clAutocomplete.getInstance.listaImprese

    End Sub

    Private Sub btnSelezionaPersona_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelezionaPersona.Click
        caricaAnagraficaInstallatore()
    End Sub

    ''' <summary>
    ''' Opens the archive for searching and editing. After it closes, the autocomplete data is
    ''' reloaded so that new or changed records are offered as suggestions.
    ''' </summary>
    Private Sub btnArchivioPersone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchivioPersone.Click
        TERMOLOG.Archivi.Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)

        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()

    End Sub

    Private Sub btnSelezionaImpresa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelezionaImpresa.Click
        caricaAnagraficaImpresa()
    End Sub

    ''' <summary>
    ''' Opens the same person archive as the installer button, because companies are stored as
    ''' clAnagrafica records too.
    ''' </summary>
    Private Sub btnArchivioImprese_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchivioImprese.Click
        TERMOLOG.Archivi.Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)

        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' The text is lowercased before the lookup, so it matches only keys stored in lower case.
    ''' Typing "Rossi" looks up "rossi". Assigning Installatore_Nome below can trigger the name
    ''' handler as well.
    ''' </summary>
    Private Sub Installatore_Cognome_TextChanged(sender As Object, e As EventArgs) Handles Installatore_Cognome.TextChanged
        If clAutocomplete.getInstance.dictCognomi.ContainsKey(Installatore_Cognome.Text.ToLower) Then
            Dim idAnagrafica As Integer = clAutocomplete.getInstance.dictCognomi(Installatore_Cognome.Text.ToLower)

            ' Scans collezionePersone in order and stops at the first record with the ID. If no
            ' record has it, no box changes.
            For Each anagrafica As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If anagrafica.ID = idAnagrafica Then
                    Installatore_Cognome.Text = anagrafica.Cognome
                    Installatore_Nome.Text = anagrafica.Nome
                    Installatore_indirizzo.Text = anagrafica.indirizzo_abitazione
                    Installatore_civico.Text = anagrafica.CivicoAbitazione
                    Installatore_CAP.Text = anagrafica.cap_abitazione
                    Installatore_comune.Text = anagrafica.Comune_Abitazione.Nome
                    Installatore_provincia.Text = anagrafica.Comune_Abitazione.Provincia

                    Installatore_telefono.Text = anagrafica.Telefono


                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Works like the surname handler, but looks up the lowercased first name in dictNomi.
    ''' </summary>
    Private Sub Installatore_Nome_TextChanged(sender As Object, e As EventArgs) Handles Installatore_Nome.TextChanged
        If clAutocomplete.getInstance.dictNomi.ContainsKey(Installatore_Nome.Text.ToLower) Then
            Dim idAnagrafica As Integer = clAutocomplete.getInstance.dictNomi(Installatore_Nome.Text.ToLower)

            For Each anagrafica As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If anagrafica.ID = idAnagrafica Then
                    Installatore_Cognome.Text = anagrafica.Cognome
                    Installatore_Nome.Text = anagrafica.Nome
                    Installatore_indirizzo.Text = anagrafica.indirizzo_abitazione
                    Installatore_civico.Text = anagrafica.CivicoAbitazione
                    Installatore_CAP.Text = anagrafica.cap_abitazione
                    Installatore_comune.Text = anagrafica.Comune_Abitazione.Nome
                    Installatore_provincia.Text = anagrafica.Comune_Abitazione.Provincia

                    Installatore_telefono.Text = anagrafica.Telefono


                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Looks up the lowercased company name in dictImprese. When a record matches, its Nome is
    ''' written back into the company name box, and its fields are copied the same way as in
    ''' caricaAnagraficaImpresa.
    ''' </summary>
    Private Sub Impresa_RagioneSociale_TextChanged(sender As Object, e As EventArgs) Handles Impresa_RagioneSociale.TextChanged


        If clAutocomplete.getInstance.dictImprese.ContainsKey(Impresa_RagioneSociale.Text.ToLower) Then
            Dim idAnagrafica As Integer = clAutocomplete.getInstance.dictImprese(Impresa_RagioneSociale.Text.ToLower)

            For Each anagrafica As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If anagrafica.ID = idAnagrafica Then
                    Impresa_RagioneSociale.Text = anagrafica.Nome

                    ' The sector box is emptied here as well, so an automatic match leaves the
                    ' boxes in the same state as a dialog selection.
                    Impresa_Settore.Text = String.Empty

                    Impresa_Indirizzo.Text = anagrafica.indirizzo_studio
                    Impresa_Civico.Text = anagrafica.CivicoStudio
                    Impresa_CAP.Text = anagrafica.cap_studio
                    Impresa_Comune.Text = anagrafica.Comune_Studio.Nome
                    Impresa_Provincia.Text = anagrafica.Comune_Studio.Provincia

                    Impresa_Telefono.Text = anagrafica.Telefono
                    Impresa_mail.Text = anagrafica.email
                    Impresa_PIVA.Text = anagrafica.piva
                    Impresa_CCIAA.Text = anagrafica.IscrizioneCCIAA

                    Exit For
                End If
            Next

        End If

    End Sub
End Class
