' A user control for entering a designer's identity, professional registration and office contact
' details, shown with a title, subtitle and optional panels. The fields can be filled in three
' ways: by typing, by picking a person from the archive selection dialog, or automatically when
' the typed surname or first name matches a key in the shared clAutocomplete dictionaries.
' Init_Controllo sets up the two autocomplete boxes before settaAutocomplete gives them their
' suggestion lists, and the archive button reloads that shared cache and assigns the lists again.
' propagaProgettista copies whatever the fields hold into five records of clPratica.ArchivioPIN
' and marks each one as modified.
Imports TERMOLOG
Imports LOGICAL_ControlliBase.Controlli
Imports TERMOLOG.Strumenti

Public Class ctrPersoneB
    Inherits LogicalUserControl

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' The base initialisation runs first, then the button images are set. The two name boxes are
    ''' switched to CustomSource with Suggest mode, and settaAutocomplete is called last to give
    ''' them their lists. Without CustomSource as the source, the lists assigned later would not be
    ''' used for suggestions.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        btnReplica.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_DUPLICA
        btnSelezionaPersona.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_PERSONA
        btnArchivioPersone.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_MODIFICA

        ' Only the first-name and surname boxes offer suggestions; every other field is plain text
        ' entry.
        With Progettista_Nome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With

        With Progettista_Cognome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' These show/hide pairs only change the panel's Visible flag. Any text typed inside a hidden
    ''' panel stays in its controls and is not cleared.
    ''' </summary>
    Public Sub nascondiMI()
        PanelMI.Visible = False
    End Sub

    Public Sub mostraMI()
        PanelMI.Visible = True
    End Sub

    Public Sub nascondiEmail()
        PanelEmail.Visible = False
    End Sub

    Public Sub mostraEmail()
        PanelEmail.Visible = True

    End Sub

    ''' <summary>
    ''' Blocking writes the fixed text "Ordine/Collegio" and disables the box. Unblocking clears it
    ''' to empty. Either call throws away whatever was typed before. A disabled box can still have
    ''' its Text set from code, so picking a person or matching a name later overwrites the fixed
    ''' text.
    ''' </summary>
    Public Sub bloccaAlbo()
        Progettista_Albo.Text = "Ordine/Collegio"
        Progettista_Albo.Enabled = False
    End Sub

    Public Sub sbloccaAlbo()
        Progettista_Albo.Text = ""
        Progettista_Albo.Enabled = True
    End Sub

    ''' <summary>
    ''' sottotitolo defaults to an empty string, so calling this with only a title also clears any
    ''' subtitle set earlier.
    ''' </summary>
    Public Sub settaTitolo(titolo As String, Optional sottotitolo As String = "")
        labelTitolo.Text = titolo
        labelSottotitolo.Text = sottotitolo
    End Sub

    Public Sub nascondiVVF()
        Me.panelVVF.Visible = False
    End Sub

    Public Sub mostraVVF()
        Me.panelVVF.Visible = True
    End Sub

    ''' <summary>
    ''' Reads the current text of the fifteen fields and writes the same values into five records:
    ''' PIN2_1_ASSEVERAZIONE, PIN2_2_CERT_REI, PIN2_3_DICH_PROD, PIN2_5_CERT_IMP and
    ''' PIN3_1_ASSEVERAZIONE_RINNOVO. Nothing is checked first, so empty boxes overwrite existing
    ''' values with empty strings. Each record receives every assignment, then Registra, then
    ''' modificato = True, one record after another. The only caller shown is the replicate button.
    ''' </summary>
    Public Sub propagaProgettista()
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_Titolo = Progettista_Titolo.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_Cognome = Progettista_Cognome.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_Nome = Progettista_Nome.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_Albo = Progettista_Albo.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_Ordine = Progettista_Ordine.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_numero = Progettista_numero.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_codiceMI = Progettista_codiceMI.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_indirizzoUfficio = Progettista_indirizzoUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_civicoUfficio = Progettista_civicoUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_CAPUfficio = Progettista_CAPUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_comuneUfficio = Progettista_comuneUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_provinciaUfficio = Progettista_provinciaUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_telefonoUfficio = Progettista_telefonoUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_mailUfficio = Progettista_mailUfficio.Text
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Progettista_PECUfficio = Progettista_PECUfficio.Text
        ' Registra runs only after all fifteen properties of this record are set. The modified
        ' flag is raised only after Registra.
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.Registra()
        clPratica.ArchivioPIN.PIN2_1_ASSEVERAZIONE.modificato = True

        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_Titolo = Progettista_Titolo.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_Cognome = Progettista_Cognome.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_Nome = Progettista_Nome.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_Albo = Progettista_Albo.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_Ordine = Progettista_Ordine.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_numero = Progettista_numero.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_codiceMI = Progettista_codiceMI.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_indirizzoUfficio = Progettista_indirizzoUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_civicoUfficio = Progettista_civicoUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_CAPUfficio = Progettista_CAPUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_comuneUfficio = Progettista_comuneUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_provinciaUfficio = Progettista_provinciaUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_telefonoUfficio = Progettista_telefonoUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_mailUfficio = Progettista_mailUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Progettista_PECUfficio = Progettista_PECUfficio.Text
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.Registra()
        clPratica.ArchivioPIN.PIN2_2_CERT_REI.modificato = True

        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_Titolo = Progettista_Titolo.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_Cognome = Progettista_Cognome.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_Nome = Progettista_Nome.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_Albo = Progettista_Albo.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_Ordine = Progettista_Ordine.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_numero = Progettista_numero.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_codiceMI = Progettista_codiceMI.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_indirizzoUfficio = Progettista_indirizzoUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_civicoUfficio = Progettista_civicoUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_CAPUfficio = Progettista_CAPUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_comuneUfficio = Progettista_comuneUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_provinciaUfficio = Progettista_provinciaUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_telefonoUfficio = Progettista_telefonoUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_mailUfficio = Progettista_mailUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Progettista_PECUfficio = Progettista_PECUfficio.Text
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.Registra()
        clPratica.ArchivioPIN.PIN2_3_DICH_PROD.modificato = True

        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_Titolo = Progettista_Titolo.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_Cognome = Progettista_Cognome.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_Nome = Progettista_Nome.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_Albo = Progettista_Albo.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_Ordine = Progettista_Ordine.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_numero = Progettista_numero.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_codiceMI = Progettista_codiceMI.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_indirizzoUfficio = Progettista_indirizzoUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_civicoUfficio = Progettista_civicoUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_CAPUfficio = Progettista_CAPUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_comuneUfficio = Progettista_comuneUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_provinciaUfficio = Progettista_provinciaUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_telefonoUfficio = Progettista_telefonoUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_mailUfficio = Progettista_mailUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Progettista_PECUfficio = Progettista_PECUfficio.Text
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.Registra()
        clPratica.ArchivioPIN.PIN2_5_CERT_IMP.modificato = True


        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_Titolo = Progettista_Titolo.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_Cognome = Progettista_Cognome.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_Nome = Progettista_Nome.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_Albo = Progettista_Albo.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_Ordine = Progettista_Ordine.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_numero = Progettista_numero.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_codiceMI = Progettista_codiceMI.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_indirizzoUfficio = Progettista_indirizzoUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_civicoUfficio = Progettista_civicoUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_CAPUfficio = Progettista_CAPUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_comuneUfficio = Progettista_comuneUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_provinciaUfficio = Progettista_provinciaUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_telefonoUfficio = Progettista_telefonoUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_mailUfficio = Progettista_mailUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Progettista_PECUfficio = Progettista_PECUfficio.Text
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.Registra()
        clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO.modificato = True
    End Sub

    ''' <summary>
    ''' SelezionaAnagrafica returns an integer, and -1 is treated as "nothing chosen", which leaves
    ''' every field unchanged. Any other value is used as an ID to reload the person with
    ''' RetrieveFromDbSqlce (passing False). The anag variable passed to the dialog is not read
    ''' afterwards.
    ''' </summary>
    Private Sub caricaAnagraficaSottoscritto()
        Dim resPersona As Integer

        Dim anag As TERMOLOG.Archivi.Elementi.clAnagrafica = Nothing
        resPersona = TERMOLOG.Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(anag)

        If resPersona <> -1 Then
            Dim nuovaAnag As New TERMOLOG.Archivi.Elementi.clAnagrafica
            nuovaAnag.RetrieveFromDbSqlce(resPersona, False)


            ' Assigning the surname and first-name boxes raises their TextChanged handlers. Those
            ' handlers can refill all fields from the cached list before the remaining lines here
            ' run. Values written by the later lines of this block win.
            Progettista_Titolo.Text = nuovaAnag.titolo
            Progettista_Cognome.Text = nuovaAnag.Cognome
            Progettista_Nome.Text = nuovaAnag.Nome
            ' Both Albo and Ordine get iscrizionealboprofessionale.
            Progettista_Albo.Text = nuovaAnag.iscrizionealboprofessionale
            Progettista_Ordine.Text = nuovaAnag.iscrizionealboprofessionale
            Progettista_numero.Text = nuovaAnag.Niscrizionealboprofessionale
            ' No field of the loaded record is read for the code, so any previous value is always
            ' cleared. The PEC box is not touched here, so it keeps whatever it held before.
            Progettista_codiceMI.Text = String.Empty

            Progettista_indirizzoUfficio.Text = nuovaAnag.indirizzo_studio
            Progettista_civicoUfficio.Text = nuovaAnag.CivicoStudio
            Progettista_CAPUfficio.Text = nuovaAnag.cap_studio
            Progettista_comuneUfficio.Text = nuovaAnag.Comune_Studio.Nome
            Progettista_provinciaUfficio.Text = nuovaAnag.Comune_Studio.Provincia
            Progettista_telefonoUfficio.Text = nuovaAnag.Telefono
            Progettista_mailUfficio.Text = nuovaAnag.email

        End If
    End Sub

    ''' <summary>
    ''' The first-name box gets listanomiCognomi and the surname box gets listaCognomiNomi. Both are
    ''' read from the singleton on every call, so calling this again after ricarica makes the boxes
    ''' use whatever lists the singleton holds then.
    ''' </summary>
    Private Sub settaAutocomplete()
        With Progettista_Nome
            .AutoCompleteCustomSource = clAutocomplete.getInstance.listanomiCognomi
        End With

        With Progettista_Cognome
            .AutoCompleteCustomSource = clAutocomplete.getInstance.listaCognomiNomi
        End With
    End Sub

    Private Sub btnReplica_Click(sender As Object, e As EventArgs) Handles btnReplica.Click
        Me.propagaProgettista()
    End Sub

    Private Sub btnSelezionaPersona_Click(sender As Object, e As EventArgs) Handles btnSelezionaPersona.Click
        Me.caricaAnagraficaSottoscritto()
    End Sub

    ''' <summary>
    ''' After the archive window returns, the shared cache is reloaded and only then are the
    ''' suggestion lists assigned again. Reversing the two calls would assign the lists held before
    ''' the reload, so people just added or edited would not be suggested.
    ''' </summary>
    Private Sub btnArchivioPersone_Click(sender As Object, e As EventArgs) Handles btnArchivioPersone.Click
        TERMOLOG.Archivi.Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' The surname is lower-cased with ToLower before looking it up in dictCognomi, which gives an
    ''' ID. Example: typing "Bianchi" looks up "bianchi". If that key maps to ID 12,
    ''' collezionePersone is scanned in order for the person with ID 12, and all fields are filled
    ''' from that person. If the key is absent, nothing happens, so partial typing leaves the other
    ''' fields alone.
    ''' </summary>
    Private Sub Progettista_Cognome_TextChanged(sender As Object, e As EventArgs) Handles Progettista_Cognome.TextChanged
        If clAutocomplete.getInstance.dictCognomi.ContainsKey(Progettista_Cognome.Text.ToLower) Then
            Dim ID As Integer = clAutocomplete.getInstance.dictCognomi.Item(Progettista_Cognome.Text.ToLower)
            For Each p As TERMOLOG.Archivi.Elementi.clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If p.ID = ID Then
                    Progettista_Titolo.Text = p.titolo
                    ' Writing the surname box from inside its own handler raises TextChanged again
                    ' only if the text actually differs, for example a case difference such as
                    ' "bianchi" becoming "Bianchi". That second pass finds the same key and writes
                    ' the same text, so no further event follows. Setting the first-name box on
                    ' the next line can start the first-name handler, which may refill every field
                    ' from the person that dictNomi points to.
                    Progettista_Cognome.Text = p.Cognome
                    Progettista_Nome.Text = p.Nome
                    Progettista_Albo.Text = p.iscrizionealboprofessionale
                    Progettista_Ordine.Text = p.iscrizionealboprofessionale
                    Progettista_numero.Text = p.Niscrizionealboprofessionale
                    Progettista_codiceMI.Text = String.Empty

                    Progettista_indirizzoUfficio.Text = p.indirizzo_studio
                    Progettista_civicoUfficio.Text = p.CivicoStudio
                    Progettista_CAPUfficio.Text = p.cap_studio
                    ' The town and its province both come from the person's Comune_Studio. The PEC
                    ' box is not written, as in caricaAnagraficaSottoscritto.
                    Progettista_comuneUfficio.Text = p.Comune_Studio.Nome
                    Progettista_provinciaUfficio.Text = p.Comune_Studio.Provincia
                    Progettista_telefonoUfficio.Text = p.Telefono
                    Progettista_mailUfficio.Text = p.email
                    ' Only the first person with the matching ID is used. If no entry in
                    ' collezionePersone has that ID, the loop ends without changing anything.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as the surname handler, but it looks up the lower-cased first name in dictNomi. Because
    ''' each handler writes the other box, typing in either one can trigger both lookups. Whichever
    ''' handler finishes last decides the values that remain in the fields.
    ''' </summary>
    Private Sub Progettista_Nome_TextChanged(sender As Object, e As EventArgs) Handles Progettista_Nome.TextChanged
        If clAutocomplete.getInstance.dictNomi.ContainsKey(Progettista_Nome.Text.ToLower) Then
            Dim ID As Integer = clAutocomplete.getInstance.dictNomi.Item(Progettista_Nome.Text.ToLower)
            For Each p As TERMOLOG.Archivi.Elementi.clAnagrafica In clAutocomplete.getInstance.collezionePersone
                If p.ID = ID Then
                    Progettista_Titolo.Text = p.titolo
                    Progettista_Cognome.Text = p.Cognome
                    Progettista_Nome.Text = p.Nome
                    Progettista_Albo.Text = p.iscrizionealboprofessionale
                    Progettista_Ordine.Text = p.iscrizionealboprofessionale
                    Progettista_numero.Text = p.Niscrizionealboprofessionale
                    Progettista_codiceMI.Text = String.Empty

                    Progettista_indirizzoUfficio.Text = p.indirizzo_studio
                    Progettista_civicoUfficio.Text = p.CivicoStudio
                    Progettista_CAPUfficio.Text = p.cap_studio
                    Progettista_comuneUfficio.Text = p.Comune_Studio.Nome
                    Progettista_provinciaUfficio.Text = p.Comune_Studio.Provincia
                    Progettista_telefonoUfficio.Text = p.Telefono
                    Progettista_mailUfficio.Text = p.email
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
