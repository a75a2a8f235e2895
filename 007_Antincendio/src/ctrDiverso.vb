' A user control where one person's contact details are entered into ten text fields (surname,
' name, street, number, postcode, town, province, phone, mail, PEC). The fields can be filled from
' a record picked through helperPersone, or by typing a name or surname that matches a key in the
' clAutocomplete singleton's dictionaries. A button copies the fields into six records under
' clPratica.ArchivioPIN and saves each one. The clAutocomplete singleton supplies both the
' suggestion lists and the lookup data, so after the person archive is edited it is reloaded and
' the lists are reassigned.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche
Imports LOGICAL_Strumenti

Public Class ctrDiverso
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    ''' <summary>
    ''' Runs the base initialisation first, then sets up the buttons, suggestions and date limits;
    ''' settaAutocomplete comes last because the CustomSource mode set here only suggests once the
    ''' custom list is assigned.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        btnReplicaSottoscritto.Image = clGlobal.Immagini.Menu_DUPLICA
        btnSelezionaPersona.Image = clGlobal.Immagini.Menu_PERSONA
        btnArchivioPersone.Image = clGlobal.Immagini.Menu_MODIFICA

        ' Suggest mode shows a drop-down of matching entries without completing the text inline;
        ' the entries come from settaAutocomplete.
        Diverso_Nome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Diverso_Nome.AutoCompleteMode = AutoCompleteMode.Suggest

        Diverso_Cognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Diverso_Cognome.AutoCompleteMode = AutoCompleteMode.Suggest

        ' Limits the evaluation date to the range 1 Jan 1990 through 1 Jan 2099; nothing else in
        ' this control reads or writes this field.
        Data_valutazione.MinValue = New Date(1990, 1, 1)
        Data_valutazione.MaxValue = New Date(2099, 1, 1)

        settaAutocomplete()

    End Sub

    ''' <summary>
    ''' Fills the fields from a person chosen in the selection dialog, reloading that person from
    ''' the database by the returned ID rather than using the anagrafica variable passed to the
    ''' dialog.
    ''' </summary>
    Private Sub caricaAnagraficaDiverso()

        Dim anagrafica As clAnagrafica = Nothing
        Dim r As Integer = helperPersone.SelezionaAnagrafica(anagrafica)
        Dim An As clAnagrafica

        'Diverso
        If r <> -1 Then
            An = New clAnagrafica
            An.RetrieveFromDbSqlce(r)
            Diverso_Cognome.Text = An.Cognome
            Diverso_Nome.Text = An.Nome
            Diverso_Indirizzo.Text = An.indirizzo_abitazione
            Diverso_civico.Text = An.CivicoAbitazione
            Diverso_CAP.Text = An.cap_abitazione
            Diverso_comune.Text = An.Comune_Abitazione.Nome
            Diverso_provincia.Text = An.Comune_Abitazione.Provincia
            Diverso_telefono.Text = An.Telefono
            ' The PEC field is not assigned here, so it keeps whatever value it had before the
            ' selection.
            Diverso_mail.Text = An.email
        End If


    End Sub

    ''' <summary>
    ''' Writes the ten field values, including PEC, into each of the six records in a fixed order
    ''' (PIN1 to PIN6), calling Registra after each block so every record is saved with the full
    ''' set. Empty fields are copied as empty text. If a Registra call throws, the records after it
    ''' are left unchanged.
    ''' </summary>
    Private Sub propagaDiverso()

        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Diverso_PEC = Diverso_PEC.Text
        ' Registra runs only after all ten properties are set, so the saved record never mixes old
        ' and new values.
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Registra()

        '2-SCIA
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Diverso_PEC = Diverso_PEC.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Registra()

        '3 RinnovoPeriodico
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Diverso_PEC = Diverso_PEC.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Registra()

        '4 Deroga
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Diverso_PEC = Diverso_PEC.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Registra()

        '5 Richiesta Nulla Osta
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Diverso_PEC = Diverso_PEC.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Registra()

        '6 Richiesta verifiche
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_Cognome = Diverso_Cognome.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_Nome = Diverso_Nome.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_Indirizzo = Diverso_Indirizzo.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_civico = Diverso_civico.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_CAP = Diverso_CAP.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_comune = Diverso_comune.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_provincia = Diverso_provincia.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_telefono = Diverso_telefono.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_mail = Diverso_mail.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Diverso_PEC = Diverso_PEC.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Registra()

    End Sub

    ''' <summary>
    ''' Gives the name box the listanomiCognomi list and the surname box the listaCognomiNomi list;
    ''' this is called again after a reload so the boxes use the new lists.
    ''' </summary>
    Private Sub settaAutocomplete()
        Diverso_Nome.AutoCompleteCustomSource = clAutocomplete.getInstance.listanomiCognomi
        Diverso_Cognome.AutoCompleteCustomSource = clAutocomplete.getInstance.listaCognomiNomi
    End Sub

    ''' <summary>
    ''' Opens the person selection dialog and copies the chosen record into the fields.
    ''' </summary>
    Private Sub btnSelezionaPersona_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelezionaPersona.Click
        caricaAnagraficaDiverso()
    End Sub
    ''' <summary>
    ''' After the archive dialog closes, the singleton is reloaded and the lists are reassigned, so
    ''' added or edited persons show up both in the suggestions and in the TextChanged lookups.
    ''' </summary>
    Private Sub btnArchivioPersone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnArchivioPersone.Click
        helperPersone.MostraRicercaEModificaAnagrafica(True)
        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' Pushes the current field values into all six records and saves them; no field is checked
    ''' before copying.
    ''' </summary>
    Private Sub btnReplicaSottoscritto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplicaSottoscritto.Click
        propagaDiverso()
    End Sub

    ''' <summary>
    ''' Looks up the typed name. The text is lowercased before the lookup, so it matches only if
    ''' dictNomi holds lowercase keys or compares without regard to case. The value found is a
    ''' person ID, and the people collection is then scanned in order for that ID. For example, if
    ''' the lowercased text maps to 12, the first person with ID 12 fills the fields; if nobody has
    ''' ID 12, nothing changes.
    ''' </summary>
    Private Sub Diverso_Nome_TextChanged(sender As Object, e As EventArgs) Handles Diverso_Nome.TextChanged

        If clAutocomplete.getInstance.dictNomi.ContainsKey(Diverso_Nome.Text.ToLower) Then

            Dim valore As Integer = clAutocomplete.getInstance.dictNomi(Diverso_Nome.Text.ToLower)

            ' Linear search through the cached collection; no database access happens here.
            For Each singoloElemento As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If singoloElemento.ID = valore Then
                    'Diverso
                    Diverso_Cognome.Text = singoloElemento.Cognome
                    Diverso_Nome.Text = singoloElemento.Nome
                    Diverso_Indirizzo.Text = singoloElemento.indirizzo_abitazione
                    Diverso_civico.Text = singoloElemento.CivicoAbitazione
                    Diverso_CAP.Text = singoloElemento.cap_abitazione
                    Diverso_comune.Text = singoloElemento.Comune_Abitazione.Nome
                    Diverso_provincia.Text = singoloElemento.Comune_Abitazione.Provincia
                    Diverso_telefono.Text = singoloElemento.Telefono
                    Diverso_mail.Text = singoloElemento.email

                    ' Stops at the first person with the matching ID, so any later duplicates are
                    ' ignored.
                    Exit For
                End If
            Next


        End If

    End Sub

    ''' <summary>
    ''' Works the same way as the name handler but looks up the surname text in dictCognomi; the
    ''' person found fills the same nine fields and leaves PEC untouched.
    ''' </summary>
    Private Sub Diverso_Cognome_TextChanged(sender As Object, e As EventArgs) Handles Diverso_Cognome.TextChanged

        If clAutocomplete.getInstance.dictCognomi.ContainsKey(Diverso_Cognome.Text.ToLower) Then

            Dim valore As Integer = clAutocomplete.getInstance.dictCognomi(Diverso_Cognome.Text.ToLower)

            ' The same linear scan by ID, again stopping at the first match.
            For Each singoloElemento As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If singoloElemento.ID = valore Then
                    'Diverso
                    Diverso_Cognome.Text = singoloElemento.Cognome
                    Diverso_Nome.Text = singoloElemento.Nome
                    Diverso_Indirizzo.Text = singoloElemento.indirizzo_abitazione
                    Diverso_civico.Text = singoloElemento.CivicoAbitazione
                    Diverso_CAP.Text = singoloElemento.cap_abitazione
                    Diverso_comune.Text = singoloElemento.Comune_Abitazione.Nome
                    Diverso_provincia.Text = singoloElemento.Comune_Abitazione.Provincia
                    Diverso_telefono.Text = singoloElemento.Telefono
                    Diverso_mail.Text = singoloElemento.email

                    Exit For
                End If
            Next


        End If


    End Sub
End Class
