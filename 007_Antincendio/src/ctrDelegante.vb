' Edits the details of a delegate (title, surname, name, address, house number, postcode, town,
' province, phone) and can fill them from a shared person archive in two ways: a selection dialog
' that reloads the chosen record by ID, or autocomplete on the name and surname boxes. The
' autocomplete lookups use the clAutocomplete singleton. On request, the current field values are
' copied into the five PIN records of clPratica.ArchivioPIN, and each record is saved.
' settaAutocomplete must run again whenever the singleton is reloaded, so the suggestion lists
' stay in line with the dictionaries the TextChanged handlers read.
Imports LOGICAL_Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche

Public Class ctrDelegante

    ''' <summary>
    ''' Calls the base initialisation first, then sets up the buttons, the autocomplete mode and the
    ''' date limits, and finally binds the suggestion lists.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        btnReplicaSottoscritto.Image = clGlobal.Immagini.Menu_DUPLICA
        btnSelezionaPersona.Image = clGlobal.Immagini.Menu_PERSONA
        btnArchivioPersone.Image = clGlobal.Immagini.Menu_MODIFICA

        '-- autocomplete persone
        Delegato_nome.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' Suggest mode only shows a drop-down; picking an entry sets Text, which raises the
        ' TextChanged handlers below that fill the other fields.
        Delegato_nome.AutoCompleteMode = AutoCompleteMode.Suggest
        Delegato_Cognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Delegato_Cognome.AutoCompleteMode = AutoCompleteMode.Suggest

        '-- max e min value date time
        Data_delega.MinValue = New Date(1990, 1, 1)
        Data_delega.MaxValue = New Date(2099, 1, 1)

        '-- setta autocomplete
        settaAutocomplete()
    End Sub

#Region "Metodi Interni"

    Private Sub caricaAnagraficaDelegato()
        Dim IDselezionato As Integer
        Dim anagraficaSelezionata As clAnagrafica = Nothing

        ' helperPersone returns -1 when nothing is chosen, and in that case every field keeps its
        ' current text.
        IDselezionato = helperPersone.SelezionaAnagrafica(anagraficaSelezionata)

        If Not IDselezionato = -1 Then
            Dim IstanzaAnagrafica As New clAnagrafica
            ' The fields come from a fresh load by ID; anagraficaSelezionata is not read after the
            ' call.
            IstanzaAnagrafica.RetrieveFromDbSqlce(IDselezionato, False)

            Delegato_Titolo.Text = IstanzaAnagrafica.titolo
            ' Setting Cognome and then nome raises their TextChanged handlers. If the new text
            ' matches an autocomplete key, those handlers can fill the fields again from the
            ' cached collection.
            Delegato_Cognome.Text = IstanzaAnagrafica.Cognome
            Delegato_nome.Text = IstanzaAnagrafica.Nome
            Delegato_indirizzo.Text = IstanzaAnagrafica.indirizzo_abitazione
            Delegato_civico.Text = IstanzaAnagrafica.CivicoAbitazione
            Delegato_CAP.Text = IstanzaAnagrafica.cap_abitazione
            ' Assumes Comune_Abitazione is set on the loaded record, since its Nome and Provincia
            ' are read directly.
            Delegato_comune.Text = IstanzaAnagrafica.Comune_Abitazione.Nome
            Delegato_provincia.Text = IstanzaAnagrafica.Comune_Abitazione.Provincia
            Delegato_telefono.Text = IstanzaAnagrafica.Telefono

        End If
    End Sub

    ''' <summary>
    ''' Copies the nine text fields into each PIN record and calls Registra once per record. If one
    ''' Registra throws, the records before it stay saved and the ones after it are left unchanged.
    ''' </summary>
    Private Sub propagaDelegato()
        '--- Pin1
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_Titolo = Delegato_Titolo.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_Cognome = Delegato_Cognome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_nome = Delegato_nome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_indirizzo = Delegato_indirizzo.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_civico = Delegato_civico.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_CAP = Delegato_CAP.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_comune = Delegato_comune.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_provincia = Delegato_provincia.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Delegato_telefono = Delegato_telefono.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Registra()

        '--- Pin2
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_Titolo = Delegato_Titolo.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_Cognome = Delegato_Cognome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_nome = Delegato_nome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_indirizzo = Delegato_indirizzo.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_civico = Delegato_civico.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_CAP = Delegato_CAP.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_comune = Delegato_comune.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_provincia = Delegato_provincia.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Delegato_telefono = Delegato_telefono.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Registra()

        '--- Pin3
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_Titolo = Delegato_Titolo.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_Cognome = Delegato_Cognome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_nome = Delegato_nome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_indirizzo = Delegato_indirizzo.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_civico = Delegato_civico.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_CAP = Delegato_CAP.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_comune = Delegato_comune.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_provincia = Delegato_provincia.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Delegato_telefono = Delegato_telefono.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Registra()

        '--- Pin4
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_Titolo = Delegato_Titolo.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_Cognome = Delegato_Cognome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_nome = Delegato_nome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_indirizzo = Delegato_indirizzo.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_civico = Delegato_civico.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_CAP = Delegato_CAP.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_comune = Delegato_comune.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_provincia = Delegato_provincia.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Delegato_telefono = Delegato_telefono.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Registra()

        '--- Pin5
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_Titolo = Delegato_Titolo.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_Cognome = Delegato_Cognome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_nome = Delegato_nome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_indirizzo = Delegato_indirizzo.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_civico = Delegato_civico.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_CAP = Delegato_CAP.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_comune = Delegato_comune.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_provincia = Delegato_provincia.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Delegato_telefono = Delegato_telefono.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Registra()
    End Sub

    ''' <summary>
    ''' The name box suggests from listanomiCognomi and the surname box from listaCognomiNomi.
    ''' Filling only happens when the typed text, lowercased, is also a key of dictNomi or
    ''' dictCognomi.
    ''' </summary>
    Private Sub settaAutocomplete()
        Delegato_nome.AutoCompleteCustomSource = clAutocomplete.getInstance.listanomiCognomi
        Delegato_Cognome.AutoCompleteCustomSource = clAutocomplete.getInstance.listaCognomiNomi
    End Sub

#End Region

#Region "Routine Eventi"

    Private Sub btnSelezionaPersona_Click(sender As Object, e As EventArgs) Handles btnSelezionaPersona.Click
        caricaAnagraficaDelegato()
    End Sub

    Private Sub btnArchivioPersone_Click(sender As Object, e As EventArgs) Handles btnArchivioPersone.Click
        ' The archive can be edited here, so the singleton is reloaded and the lists are rebound.
        ' Without this, suggestions and TextChanged lookups would still show the data from before
        ' the edit.
        helperPersone.MostraRicercaEModificaAnagrafica(True)
        '-- ricarica clAutocomplete
        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub

    Private Sub btnReplicaSottoscritto_Click(sender As Object, e As EventArgs) Handles btnReplicaSottoscritto.Click
        ' Copies whatever the boxes hold at the moment, including empty strings, into all five PIN
        ' records.
        propagaDelegato()
    End Sub

    ''' <summary>
    ''' On each change, the lowercased text is looked up in dictNomi to get an ID, then
    ''' collezionePersone is scanned for that ID. For example, if the lowercased text is a key
    ''' mapped to 12, the person with ID 12 fills all nine boxes. With no key match, or no person
    ''' with ID 12, nothing changes.
    ''' </summary>
    Private Sub Delegato_nome_TextChanged(sender As Object, e As EventArgs) Handles Delegato_nome.TextChanged
        Dim StessoID As Integer
        If clAutocomplete.getInstance.dictNomi.ContainsKey(Delegato_nome.Text.ToLower) Then
            StessoID = clAutocomplete.getInstance.dictNomi.Item(Delegato_nome.Text.ToLower)
            For Each persona As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If persona.ID = StessoID Then
                    Delegato_Titolo.Text = persona.titolo
                    ' Setting the surname raises Delegato_Cognome_TextChanged, which can refill
                    ' the fields from dictCognomi before this loop continues.
                    Delegato_Cognome.Text = persona.Cognome
                    ' Setting the name re-enters this handler. Assigning the same text raises no
                    ' event, and text that is not a key stops at the ContainsKey check.
                    Delegato_nome.Text = persona.Nome
                    Delegato_indirizzo.Text = persona.indirizzo_abitazione
                    Delegato_civico.Text = persona.CivicoAbitazione
                    Delegato_CAP.Text = persona.cap_abitazione
                    Delegato_comune.Text = persona.Comune_Abitazione.Nome
                    Delegato_provincia.Text = persona.Comune_Abitazione.Provincia
                    Delegato_telefono.Text = persona.Telefono
                    ' The first person with the matching ID wins; the scan stops there.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the name handler, with the surname as the lookup key in dictCognomi and the same
    ''' cached person collection.
    ''' </summary>
    Private Sub Delegato_Cognome_TextChanged(sender As Object, e As EventArgs) Handles Delegato_Cognome.TextChanged
        Dim StessoID As Integer
        If clAutocomplete.getInstance.dictCognomi.ContainsKey(Delegato_Cognome.Text.ToLower) Then
            StessoID = clAutocomplete.getInstance.dictCognomi.Item(Delegato_Cognome.Text.ToLower)
            For Each persona As clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If persona.ID = StessoID Then
                    Delegato_Titolo.Text = persona.titolo
                    Delegato_Cognome.Text = persona.Cognome
                    ' Setting the name here raises Delegato_nome_TextChanged, so a name that is
                    ' also a dictNomi key can switch the fields to the person mapped under that
                    ' key.
                    Delegato_nome.Text = persona.Nome
                    Delegato_indirizzo.Text = persona.indirizzo_abitazione
                    Delegato_civico.Text = persona.CivicoAbitazione
                    Delegato_CAP.Text = persona.cap_abitazione
                    Delegato_comune.Text = persona.Comune_Abitazione.Nome
                    Delegato_provincia.Text = persona.Comune_Abitazione.Provincia
                    Delegato_telefono.Text = persona.Telefono
                    Exit For
                End If
            Next
        End If
    End Sub
#End Region


End Class
