' Moves data between the registry edit form and the anagrafica entity, checks it before saving,
' and reshapes the form for company versus person and Italian versus foreign addresses.
' SetImpresa, SetIsStudio, SetStatoStudio and SetStatoAbitazione decide which controls are
' visible. ReadCampiFromControllo then uses that visibility to choose between a comune lookup and
' a free-text city. CheckValiditaCampi and controllaCampi validate the entered values. Shared
' state is the anagrafica object, the nomeDB database name used by every ArchivioGenerale call,
' and dataListener, which the layout methods suspend while they change controls. The remaining
' helpers open a browser, a map, a mail client or a Skype call for the entered contact data.
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.SearchAndEdit

Imports TERMOLOG.Archivi.Elementi

Imports System.Text.RegularExpressions
Imports TERMOLOG.Archivi.Lookup
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar


Partial Public Class UcEditAnagrafica
    Inherits EditControlBase

    ''' <summary>
    ''' Copies every control into anagrafica. A combo whose text matches no list item (SelectedValue
    ''' is Nothing but Text is non-empty) gets a new lookup row inserted, and the returned ID is
    ''' stored. An empty combo stores -1. Whether a city comes from a lookup or a text box depends
    ''' on visibility already set by the SetStato methods.
    ''' </summary>
    Private Sub ReadCampiFromControllo()

        anagrafica.Cognome = txtCognome.Text
        anagrafica.Nome = txtNome.Text

        Debug.Print(cmbAppellativo.Text)
        If (cmbAppellativo.SelectedValue Is Nothing AndAlso cmbAppellativo.Text <> "") Then
            'l'utente ha inserito un testo, inseriscilo nella lista e poi memorizzalo
            anagrafica.IDtitolo = ArchivioGenerale.DAAnagrafica.InsertNewAppellativo(nomeDB, cmbAppellativo.Text, cmbAppellativo.Text)
        Else
            ' IIf evaluates both branches and returns Object, so the selected value is converted
            ' to the ID on assignment. -1 marks "nothing selected".
            anagrafica.IDtitolo = IIf(cmbAppellativo.SelectedValue Is Nothing, -1, cmbAppellativo.SelectedValue)
        End If


        If (cmbTitoloStudio.SelectedValue Is Nothing AndAlso cmbTitoloStudio.Text <> "") Then
            'l'utente ha inserito un testo, inseriscilo nella lista e poi memorizzalo
            anagrafica.TitoloStudio = ArchivioGenerale.DAAnagrafica.InsertNewTitoloStudio(nomeDB, cmbTitoloStudio.Text)
        Else
            anagrafica.TitoloStudio = IIf(cmbTitoloStudio.SelectedValue Is Nothing, -1, cmbTitoloStudio.SelectedValue)
        End If

        anagrafica.cf = txtCodiceFiscale.Text
        anagrafica.piva = txtPIVA.Text

        'nascita 
        If (chkIT.Enabled = True) Then
            ' Birth data is read only while chkIT is enabled. Otherwise Comune_Nascita,
            ' citta_nascita and data_nascita keep whatever anagrafica already held. For an Italian
            ' birth, a fresh ComuneSlim is loaded from lookupNascita's ID.
            If (chkIT.Checked = True) Then
                'se italiano cerca citta e prov
                'ricerco su db la provincia
                anagrafica.Comune_Nascita = New ComuneSlim
                anagrafica.Comune_Nascita.RetrieveFromDbSqlCE(lookupNascita.ID, nomeDB)
            Else
                ' For a foreign birth, the existing Comune_Nascita object is kept with its ID set
                ' to -1, and the typed city is stored instead.
                anagrafica.Comune_Nascita.ID = -1
                anagrafica.citta_nascita = txtCitta_Nascita.Text
            End If
            anagrafica.data_nascita = DateNascita.Value
        End If

        anagrafica.email = txtEMail.Text
        anagrafica.Sito = txtSito.Text
        anagrafica.skype = txtSkype.Text
        anagrafica.indirizzo_studio = txtIndirizzo_Studio.Text
        anagrafica.CivicoStudio = txtCivicoStudio.Text
        anagrafica.tel_studio = txtTel_Studio.Text
        anagrafica.cell_studio = txtCell_Studio.Text
        anagrafica.fax_studio = txtFax_Studio.Text
        anagrafica.StatoStudio = txtStato_Studio.Text
        anagrafica.cap_studio = txtCAP_Studio.Text
        ' A foreign studio address with no postcode gets "00000", so cap_studio is not empty for
        ' it. An Italian address keeps what was typed, because controllaCampi demands a CAP there.
        If Not IsItaliaStudio() Then
            If String.IsNullOrEmpty(anagrafica.cap_studio) Then
                anagrafica.cap_studio = "00000"
            End If
        End If




        ' With chkDatiUguali checked, the studio comune is taken from the residence lookup, not
        ' from lookupStudio. Otherwise lookupStudio's visibility, true only for Italy per
        ' SetStatoStudio, selects lookup or free text. The field not chosen is left untouched.
        If (chkDatiUguali.Checked = True) Then
            anagrafica.Comune_Studio = New ComuneSlim
            anagrafica.Comune_Studio.RetrieveFromDbSqlCE(lookupAbitazione.ID, nomeDB)
        Else
            If (lookupStudio.Visible = True) Then
                anagrafica.Comune_Studio = New ComuneSlim
                anagrafica.Comune_Studio.RetrieveFromDbSqlCE(lookupStudio.ID, nomeDB)
            Else
                anagrafica.citta_studio = txtCitta_Studio.Text
            End If
        End If

        ' A company drops all professional-register and residence data. IDs go to -1, text goes to
        ' "", Comune_Abitazione becomes an empty ComuneSlim, and the residence city and CAP text
        ' boxes are cleared on screen as well.
        If (chkImpresa.Checked = True) Then
            anagrafica.Impresa = True
            anagrafica.RagioneSociale = txtRagioneSociale.Text
            anagrafica.IscrizioneCCIAA = txtCCIAA.Text
            anagrafica.IDAlboProfessionale = -1

            anagrafica.Niscrizionealboprofessionale = ""
            anagrafica.IDAlboCertificatori = -1
            anagrafica.Niscrizionealbocertificatori = ""
            anagrafica.indirizzo_abitazione = ""
            anagrafica.CivicoAbitazione = ""
            anagrafica.tel_abitazione = ""
            anagrafica.cell_abitazione = ""
            anagrafica.fax_abitazione = ""
            anagrafica.StatoAbitazione = ""
            anagrafica.Comune_Abitazione = New ComuneSlim
            anagrafica.cap_abitazione = ""
            anagrafica.citta_abitazione = ""
            txtCitta_Abitazione.Text = ""
            txtCAP_Abitazione.Text = ""
        Else
            ' A person loses company name and CCIAA. The two register combos follow the same
            ' insert-or-select rule as the title combos.
            anagrafica.Impresa = False
            anagrafica.RagioneSociale = ""
            anagrafica.IscrizioneCCIAA = ""

            If (cmbAlboProfessionale.SelectedValue Is Nothing AndAlso cmbAlboProfessionale.Text <> "") Then
                'se l'utente ha inserito un testo, inseriscilo nella lista e memorizzalo
                anagrafica.IDAlboProfessionale = ArchivioGenerale.DAAnagrafica.InsertNewAlboProfessionale(nomeDB, cmbAlboProfessionale.Text)
            Else
                anagrafica.IDAlboProfessionale = IIf(cmbAlboProfessionale.SelectedValue Is Nothing, -1, cmbAlboProfessionale.SelectedValue)
            End If
            anagrafica.Niscrizionealboprofessionale = txtNrProfessionale.Text


            If (cmbAlboCertificatori.SelectedValue Is Nothing AndAlso cmbAlboCertificatori.Text <> "") Then
                'se l'utente ha inserito un testo, inseriscilo nella lista e memorizzalo
                anagrafica.IDAlboCertificatori = ArchivioGenerale.DAAnagrafica.InsertNewAlboCertificatore(nomeDB, cmbAlboCertificatori.Text)
            Else
                anagrafica.IDAlboCertificatori = IIf(cmbAlboCertificatori.SelectedValue Is Nothing, -1, cmbAlboCertificatori.SelectedValue)
            End If
            anagrafica.Niscrizionealbocertificatori = txtNrCertificatori.Text

            anagrafica.indirizzo_abitazione = txtIndirizzo_Abitazione.Text
            anagrafica.CivicoAbitazione = txtCivicoAbitazione.Text
            anagrafica.tel_abitazione = txtTel_Abitazione.Text
            anagrafica.cell_abitazione = txtCell_Abitazione.Text
            anagrafica.fax_abitazione = txtFax_Abitazione.Text
            anagrafica.StatoAbitazione = txtStato_Abitazione.Text

            anagrafica.cap_abitazione = txtCAP_Abitazione.Text
            ' Same rule as the studio postcode: a foreign residence with an empty CAP is stored as
            ' "00000".
            If Not IsItaliaAbitazione() Then
                If String.IsNullOrEmpty(anagrafica.cap_abitazione) Then
                    anagrafica.cap_abitazione = "00000"
                End If
            End If

            If (lookupAbitazione.Visible = True) Then
                anagrafica.Comune_Abitazione = New ComuneSlim
                anagrafica.Comune_Abitazione.RetrieveFromDbSqlCE(lookupAbitazione.ID, nomeDB)
            Else
                anagrafica.citta_abitazione = txtCitta_Abitazione.Text
            End If


        End If
        anagrafica.Obsoleto = chkNascondi.Checked

        anagrafica.Note = txtNote.Text

        ' The path is composed from the typed text plus the DatiStudio flag (set by SetIsStudio)
        ' and the Impresa flag set above. This line must stay after the Impresa branch so it sees
        ' the current value.
        anagrafica.Percorso = clAnagrafica.ComponiPercorso(txtPercorso.Text, anagrafica.DatiStudio, anagrafica.Impresa)

        ' Soggetto and Ruolo store the combos' positions, not their values, so reordering combo
        ' items changes what stored numbers mean. No selection gives -1.
        anagrafica.Soggetto = cmbSoggetto.SelectedIndex
        anagrafica.Ruolo = cmbRuolo.SelectedIndex
        anagrafica.DatiUguali = chkDatiUguali.Checked


    End Sub


    ''' <summary>
    ''' Pre-save checks that stop at the first failure, focus the offending control and return
    ''' False. Duplicate names are warnings the user may override by answering Yes. Length errors
    ''' always block. A duplicate whose ID equals anagrafica.ID is the record being edited, and -1
    ''' means no match, so neither prompts.
    ''' </summary>
    Private Function CheckValiditaCampi() As Boolean

        Dim piva As String
        Dim cf As String
        Dim ragioneSociale As String
        Dim cognome As String
        Dim nome As String

        Dim ID As Integer


        'controlla se ragione sociale esiste
        If (anagrafica.Impresa = True) Then
            ragioneSociale = txtRagioneSociale.Text
            If (Not String.IsNullOrEmpty(ragioneSociale)) Then
                'esegui anche il controllo in insert
                ID = ArchivioGenerale.DAAnagrafica.EsisteRagioneSociale(nomeDB, ragioneSociale)

                If (ID <> -1) Then 'c'è già uno con questo nominativo
                    If (ID <> anagrafica.ID) Then
                        Dim frase As String
                        frase = My.Resources.In_archivio_esiste_già_un_impr + vbCrLf + My.Resources.Vuoi_proseguire_con_il_salvata
                        'vuoi proseguire con il salvataggio
                        If MsgBox(frase, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                            'focus su Ragione sociale
                            txtRagioneSociale.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        'controlla se cognome nome esiste
        If (anagrafica.Impresa = False) Then
            'controllo esistenza nome cognome
            nome = txtNome.Text
            cognome = txtCognome.Text
            ' The name lookup runs only when both name and surname are filled in. A record with
            ' either one blank skips the duplicate warning.
            If (Not String.IsNullOrEmpty(nome) AndAlso Not String.IsNullOrEmpty(cognome)) Then
                'esegui anche il controllo in insert
                ID = ArchivioGenerale.DAAnagrafica.EsisteNomeCognome(nomeDB, nome, cognome)

                If (ID <> -1) Then 'c'è già uno con questo nominativo
                    If (ID <> anagrafica.ID) Then
                        Dim frase As String
                        frase = My.Resources.In_archivio_esiste_un_omonimo + vbCrLf + My.Resources.Vuoi_proseguire_con_il_salvata
                        'vuoi proseguire con il salvataggio
                        If MsgBox(frase, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                            'focus su cognome
                            txtCognome.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        cf = txtCodiceFiscale.Text
        If (Not String.IsNullOrEmpty(cf)) Then
            If (chkImpresa.Checked = True) Then
                ' A company's fiscal code may be 16 or 11 characters, while a person's must be
                ' exactly 16. Example: an 11-character code passes for a company and is rejected
                ' for a person. Only length is checked, and an empty code skips the test.
                If (cf.Length <> 16 AndAlso cf.Length <> 11) Then
                    MsgBox(My.Resources.Il_codice_fiscale_deve_avere_1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtCodiceFiscale.Focus()
                    Return False
                End If
            Else
                If (cf.Length <> 16) Then
                    MsgBox(My.Resources.Il_codice_fiscale_deve_avere_10, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtCodiceFiscale.Focus()
                    Return False
                End If
            End If
        End If

        piva = txtPIVA.Text
        'partita iva
        If (Not String.IsNullOrEmpty(piva)) Then
            ' A partita IVA given here must be 11 characters. An empty one passes this check,
            ' though controllaCampi requires it for companies.
            If (piva.Length <> 11) Then
                MsgBox(My.Resources.La_partita_iva_deve_avere_11_c, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtPIVA.Focus()
                Return False
            End If
        End If

        Return True

    End Function


    ''' <summary>
    ''' Reports Ctrl+S and Escape as keys the control handles itself. Only the Control flag is
    ''' tested, so Ctrl+Shift+S also matches.
    ''' </summary>
    Private Function IsShortcutDaGestire(ByVal e As KeyEventArgs) As Boolean

        If (e.Control = True AndAlso e.KeyCode = Keys.S) Then
            Return True
        ElseIf (e.KeyCode = Keys.Escape) Then
            Return True
        Else
            Return False
        End If

    End Function

    'bisogna verificare 
    'RagioneSociale se impresa
    'oppure cognome nome

    Private Function controllaCampi(ByVal isImpresa As Boolean, ByRef messaggio As String)
        ' Mandatory fields for a company, checked in this order. The first one that is empty after
        ' Trim sets messaggio to ": " plus its label and returns False, so whitespace-only counts
        ' as missing. The CAP is demanded only when the studio country is Italy.
        If (isImpresa = True) Then
            If (txtRagioneSociale.Text.Trim = "") Then
                messaggio = ": Ragione Sociale"
                Return False
            End If
            If (txtPIVA.Text.Trim = "") Then
                messaggio = ": Partita IVA"
                Return False
            End If

            If (txtIndirizzo_Studio.Text.Trim = "") Then
                messaggio = ": Indirizzo Studio"
                Return False
            End If
            If (txtCivicoStudio.Text.Trim = "") Then
                messaggio = ": Civico Studio"
                Return False
            End If
            If (IsItaliaStudio() AndAlso txtCAP_Studio.Text.Trim = "") Then
                messaggio = ": CAP Studio"
                Return False
            End If

        Else
            ' For a person the required fields are surname, name, fiscal code, residence street
            ' and number, plus the CAP when the residence is in Italy.
            If (txtCognome.Text.Trim = "") Then
                messaggio = ": Cognome"
                Return False
            End If
            If (txtNome.Text.Trim = "") Then
                messaggio = ": Nome"
                Return False
            End If
            If (txtCodiceFiscale.Text.Trim = "") Then
                messaggio = ": Codice Fiscale"
                Return False
            End If
            If (txtIndirizzo_Abitazione.Text.Trim = "") Then
                messaggio = ": Indirizzo Abitazione"
                Return False
            End If
            If (txtCivicoAbitazione.Text.Trim = "") Then
                messaggio = ": Civico Abitazione"
                Return False
            End If
            If (IsItaliaAbitazione() AndAlso txtCAP_Abitazione.Text.Trim = "") Then
                messaggio = ": CAP Abitazione"
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Switches the whole layout between company and person. The listener is suspended first and
    ''' reactivated last, bracketing the programmatic changes to chkImpresa, cmbRuolo and
    ''' chkDatiUguali. SuspendLayout and ResumeLayout batch the many visibility changes on
    ''' panelAnag.
    ''' </summary>
    Private Sub SetImpresa(ByVal isImpresa As Boolean)
        dataListener.SospendiListener()

        panelAnag.SuspendLayout()

        chkImpresa.Checked = isImpresa
        If (isImpresa) Then
            ' The role follows the type: index 1 for a company, index 0 for a person.
            cmbRuolo.SelectedIndex = 1
        Else
            cmbRuolo.SelectedIndex = 0
        End If

        txtRagioneSociale.Visible = isImpresa

        panelNascita.Visible = Not isImpresa

        txtCCIAA.Visible = isImpresa

        lblAlboProfessionale.Visible = Not isImpresa
        cmbAlboProfessionale.Visible = Not isImpresa
        txtNrProfessionale.Visible = Not isImpresa
        lblAlboCertificatori.Visible = Not isImpresa
        cmbAlboCertificatori.Visible = Not isImpresa
        txtNrCertificatori.Visible = Not isImpresa


        lblResidenza.Visible = Not isImpresa
        ' If no impresa e copia indirizzo è attivo può essere messo
        LinkCopiaAbitazione.Visible = Not isImpresa AndAlso Not chkDatiUguali.Checked
        txtStato_Abitazione.Visible = Not isImpresa
        lblCitta_Abitazione.Visible = Not isImpresa
        LinkCitta_Abitazione.Visible = Not isImpresa
        panelAbitazione.Visible = Not isImpresa
        panelIndirizzoAbi.Visible = Not isImpresa
        '  If no impresa e copia indirizzo è attivo può essere messo linkcopia
        LinkCopiaStudio.Visible = Not isImpresa AndAlso Not chkDatiUguali.Checked
        panelRecapitiAbi.Visible = Not isImpresa

        Line1.Visible = Not isImpresa
        ' A person with no residence country gets "Italia", which through SetStatoAbitazione shows
        ' the comune lookup instead of the free-text city.
        If Not isImpresa AndAlso String.IsNullOrEmpty(txtStato_Abitazione.Text) Then
            SetStatoAbitazione("Italia")
        End If

        ' The required comune moves with the type: the residence comune for a person, the studio
        ' comune for a company.
        lookupAbitazione.IsRequired = Not isImpresa

        lookupStudio.IsRequired = isImpresa

        'se impresa nn può essere attivata copia dati uguali

        If (isImpresa) Then
            ' A company cannot use "same data". Unchecking it here keeps ReadCampiFromControllo
            ' from taking the studio comune out of the hidden residence lookup.
            chkDatiUguali.Checked = False
        End If
        chkDatiUguali.Visible = Not isImpresa
        panelAnag.ResumeLayout()


        dataListener.AttivaListener()
    End Sub


    Private Sub filtroNumerico(ByRef testo As String)
        ' Keeps digits only. Example: "12/34 5" becomes "12345".
        testo = Regex.Replace(testo, "[^\d]", "") ' togli tutto quello che non è numerico
    End Sub

    Private Sub filtroAlfaNumerico(ByRef testo As String)
        ' Keeps ASCII letters and digits only, so accented letters are dropped too. Example:
        ' "AB-12 c" becomes "AB12c".
        testo = Regex.Replace(testo, "[^a-zA-Z0-9]", "") ' togli tutto quello che non è numerico o lettera
    End Sub


    ''' <summary>
    ''' Clears CAP and province, then refills both from the comune row when the ID is positive. An
    ''' ID of zero or less, or no row found, leaves both blank.
    ''' </summary>
    Private Sub SetCittaStudio(ByVal id As Integer)
        txtCAP_Studio.Text = ""
        txtProvincia_Studio.Text = ""

        lookupStudio.ID = id
        If (lookupStudio.ID > 0) Then
            ' Devi cercare il CAP e Prov
            Dim row As DataRow = ArchivioGenerale.DAComune.GetComuneFromID(nomeDB, lookupStudio.ID)
            If (row IsNot Nothing) Then
                txtCAP_Studio.Text = row("CAP")
                txtProvincia_Studio.Text = ArchivioGenerale.DAComune.GetSiglaProvincia(nomeDB, row("IDProvincia"))
            End If
        End If
    End Sub


    Private Sub SetStatoStudio(ByVal stato As String)

        ' With On Error Resume Next, any failing statement below is skipped and execution
        ' continues with the next one, so no error leaves this method.
        On Error Resume Next
        txtStato_Studio.Text = stato
        Dim isCitta As Boolean = IsItaliaStudio()

        txtCitta_Studio.Visible = Not isCitta       'non italiana
        lookupStudio.Visible = isCitta
        lookupStudio.IsReadonly = (Not isCitta)     ' il visible = false non può essere utilizzato perchè viene riattivato dalla funzione che lo attiva 
        'viene riattivato sempre. Per questo devo diadibilitarlo

    End Sub


    Private Sub SetCittaAbitazione(ByVal id As Integer)
        txtCAP_Abitazione.Text = ""
        txtProvincia_Abitazione.Text = ""

        lookupAbitazione.ID = id
        If (lookupAbitazione.ID > 0) Then
            ' Devi cercare il CAP e Prov
            Dim row As DataRow = ArchivioGenerale.DAComune.GetComuneFromID(nomeDB, lookupAbitazione.ID)
            If (row IsNot Nothing) Then
                txtCAP_Abitazione.Text = row("CAP")
                txtProvincia_Abitazione.Text = ArchivioGenerale.DAComune.GetSiglaProvincia(nomeDB, row("IDProvincia"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SetStatoStudio for the residence address. Italy shows the lookup and hides the
    ''' free-text city; any other country does the reverse.
    ''' </summary>
    Private Sub SetStatoAbitazione(ByVal stato As String)
        On Error Resume Next
        txtStato_Abitazione.Text = stato

        Dim isCitta As Boolean = IsItaliaAbitazione()
        txtCitta_Abitazione.Visible = Not isCitta       'non italiana
        lookupAbitazione.Visible = isCitta
        lookupAbitazione.IsReadonly = (Not isCitta)     'il visible = false non può essere utilizzato perchè viene riattivato dalla funzione che lo attiva 
        'viene riattivato sempre. Per questo devo diadibilitarlo

    End Sub

    ''' <summary>
    ''' Runs only when ConnessoInternet returns True. It opens a street-search page in the default
    ''' browser, with spaces turned into '+' and city placed before address. Example: "Reggio
    ''' Emilia", "Via Roma 1" yields the query "Reggio+Emilia+Via+Roma+1". Failures to launch are
    ''' logged, not shown.
    ''' </summary>
    Private Sub CercaIndirizzo(ByVal citta As String, ByVal indirizzo As String)

        Dim ret As Boolean = True
        Dim msg As String = ""
        If (TERMOLOG.Strumenti.Programma.ConnessoInternet(ret, msg) = True) Then

            Try
                Dim search As String = "http://www.paginebianche.it/ricerca-da-indirizzo?dv="
                search &= Replace(citta, " ", "+") & "+" & Replace(indirizzo, " ", "+")
                System.Diagnostics.Process.Start(search)
            Catch ex As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Builds a map query as address + "+" + city, or the city alone when the address is empty.
    ''' Spaces are not replaced here. An empty city shows a message instead, and launch errors are
    ''' logged.
    ''' </summary>
    Private Sub MappaCitta(ByVal citta As String, ByVal indirizzo As String)
        If (String.IsNullOrEmpty(citta)) Then
            MsgBox(My.Resources.Digita_il_nome_della_città, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Dim ret As Boolean = True
            Dim msg As String = ""
            If (TERMOLOG.Strumenti.Programma.ConnessoInternet(ret, msg) = True) Then
                Try
                    Dim Maps As String = "https://maps.google.com/?q="
                    Maps &= IIf(String.IsNullOrEmpty(indirizzo), "", indirizzo & "+") & citta
                    System.Diagnostics.Process.Start(Maps)
                Catch ex As Exception
                    TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' An empty contact name gets an information message. Errors raised by the call are logged
    ''' rather than shown.
    ''' </summary>
    Private Sub ChiamaSkype(ByVal skype As String)
        Try
            If Not (String.IsNullOrEmpty(skype)) Then
                TERMOLOG.Strumenti.Skype.ChiamaContatto(skype)
            Else
                MsgBox(My.Resources.Manca_il_nome_del_contatto_da_, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub InviaEMail(ByVal mail As String)
        'controlla formato indirizzo mail
        Try
            ' The address check is only that it is non-empty and contains "@". Anything passing is
            ' handed to the shell as a mailto link.
            If (Not String.IsNullOrEmpty(mail) AndAlso mail.Contains("@")) Then
                Process.Start("mailto: " & txtEMail.Text)
            Else
                MsgBox(My.Resources.Indirizzo_email_non_presente_o, MsgBoxStyle.Information, My.Resources.Attenzione)

            End If

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes DatiStudio straight to anagrafica, where ReadCampiFromControllo later passes it to
    ''' ComponiPercorso. For a studio record, the path and hide controls are hidden and cleared, so
    ''' the path text reads as empty and Obsoleto as False on the next read.
    ''' </summary>
    Private Sub SetIsStudio(ByVal isStudio As Boolean)

        dataListener.SospendiListener()

        anagrafica.DatiStudio = isStudio

        If (isStudio) Then
            lblPercorso.Visible = False
            txtPercorso.Visible = False
            chkNascondi.Visible = False
            'pulisco campi che poi non vengono considerati
            txtPercorso.Text = ""
            chkNascondi.Checked = False

        Else
            lblPercorso.Visible = True
            txtPercorso.Visible = True
            chkNascondi.Visible = True
        End If

        dataListener.AttivaListener()
    End Sub

End Class
