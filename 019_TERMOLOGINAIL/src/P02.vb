' Edits one page of a project form: an installer and a designer (name, address, tax number), the
' plant power, the plant type and, for a modified plant, its year, serial and code fields. Data
' comes in as a JSON string map through new_load, is pushed into the controls by Mostra and is
' read back by Registra as a new map keyed by control name, so those two methods must keep the
' same keys and value formats. Lookup collections arrive through new_load_autocomplete, which has
' to run before new_load binds the autocomplete sources and before any typing, because the
' TextChanged handlers read the shared dictionaries directly. Typing a known name or town,
' dropping a tree node or saving a person moves data between these boxes and clAnagrafica records,
' and the two events tell the owner to reload or show the people list.
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.Editors.ComboItem
Imports DevComponents.Tree
Imports RensaTra.CryptoSistema
Imports RensaTra.fileUtil.directoryManagement.Classes
Imports Newtonsoft.Json

Imports System.Windows.Forms
Public Class P02
    ''' <summary>
    ''' Raised only after WriteOnDBSqlce reports success, so a listener can reload the shared name
    ''' lists and dictionaries.
    ''' </summary>
    Public Event RefreshAnagrafica(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by both find buttons; the sender is this control, not the button pressed.
    ''' </summary>
    Public Event MostraAnagrafica(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Not shown in the UI; it is carried from dati into Registra's output so it survives a load
    ''' and save round trip.
    ''' </summary>
    Private pathname As String

    Private guidPrj As String

    ''' <summary>
    ''' Last loaded string map; besides this page's own keys it may hold P01_ keys, which Mostra
    ''' reads to prefill the installer.
    ''' </summary>
    Private dati As Dictionary(Of String, String)

    Private listaAnagrafiche As New AutoCompleteStringCollection

    ''' <summary>
    ''' Maps a lowercased display name to a record id, so lookups only match when the keys were
    ''' stored in lower case.
    ''' </summary>
    Private dictAnagrafiche As Dictionary(Of String, Integer)

    Private listaComuni As New AutoCompleteStringCollection

    ''' <summary>
    ''' Keyed by lowercased town name; each entry supplies the label, province and postal code
    ''' written into the address boxes.
    ''' </summary>
    Private dictComuni As Dictionary(Of String, Anagrafica)

    Private dictNomi As Dictionary(Of String, Integer)

    Private dictCognomi As Dictionary(Of String, Integer)

    Private listanomiCognomi As New AutoCompleteStringCollection

    Private listaCognomiNomi As New AutoCompleteStringCollection

    Private listaImprese As New AutoCompleteStringCollection

    Private dictImprese As Dictionary(Of String, Integer)

    ''' <summary>
    ''' The empty strings and dictionary ensure that Registra, called before any load, still returns
    ''' empty pathname and guidPrj values rather than Nothing.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        inizializzaControlli()
        CaricaCombo()
        pathname = ""
        guidPrj = ""
        dati = New Dictionary(Of String, String)
    End Sub

    ''' <summary>
    ''' Replaces dati wholesale and rebinds autocomplete, but does not touch the controls; Mostra
    ''' must be called afterwards to show the new values. The JSON must be a flat object whose
    ''' values convert to strings.
    ''' </summary>
    Friend Sub new_load(ByVal json As String)
        dati = JsonConvert.DeserializeObject(json, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
        'Popolamento Autocomplete
        settaAutocomplete()
    End Sub


    ''' <summary>
    ''' Binds the collection objects the fields hold right now; if new_load_autocomplete later swaps
    ''' the fields, these boxes keep the old collections until this runs again.
    ''' </summary>
    Private Sub settaAutocomplete()
        P02_Ins_ditta.AutoCompleteCustomSource = listaAnagrafiche
        P02_Prog_ditta.AutoCompleteCustomSource = listaAnagrafiche
        P02_Ins_comune.AutoCompleteCustomSource = listaComuni
        P02_Prog_comune.AutoCompleteCustomSource = listaComuni
    End Sub

    ''' <summary>
    ''' Only stores references, so the fields share the caller's collection and dictionary objects,
    ''' and entries the caller adds later are seen here without another call.
    ''' </summary>
    Public Sub new_load_autocomplete(ByRef listanomiCognomi As AutoCompleteStringCollection, ByRef listaCognomiNomi As AutoCompleteStringCollection, ByRef listaImprese As AutoCompleteStringCollection, ByRef listaComuni As AutoCompleteStringCollection, ByRef dictNomi As Dictionary(Of String, Integer), ByRef dictCognomi As Dictionary(Of String, Integer), ByRef dictImprese As Dictionary(Of String, Integer), ByRef dictComuni As Dictionary(Of String, Anagrafica), ByRef listaAnagrafiche As AutoCompleteStringCollection, ByRef dictAnagrafiche As Dictionary(Of String, Integer))
        Me.listaCognomiNomi = listaCognomiNomi
        Me.listanomiCognomi = listanomiCognomi
        Me.listaImprese = listaImprese
        Me.listaComuni = listaComuni
        Me.dictCognomi = dictCognomi
        Me.dictNomi = dictNomi
        Me.dictImprese = dictImprese
        Me.dictComuni = dictComuni
        Me.listaAnagrafiche = listaAnagrafiche
        Me.dictAnagrafiche = dictAnagrafiche
    End Sub

    ''' <summary>
    ''' Names use Suggest, which only drops a list, while towns use SuggestAppend, which also
    ''' completes the text inline. With On Error Resume Next a failing line is skipped and the rest
    ''' still run.
    ''' </summary>
    Private Sub inizializzaControlli()
        'inizializzo le textbox dei nomi per l'autocomplete
        On Error Resume Next
        P02_Ins_ditta.AutoCompleteSource = AutoCompleteSource.CustomSource
        P02_Ins_ditta.AutoCompleteMode = AutoCompleteMode.Suggest

        P02_Prog_ditta.AutoCompleteSource = AutoCompleteSource.CustomSource
        P02_Prog_ditta.AutoCompleteMode = AutoCompleteMode.Suggest

        P02_Ins_comune.AutoCompleteSource = AutoCompleteSource.CustomSource
        P02_Ins_comune.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        P02_Prog_comune.AutoCompleteSource = AutoCompleteSource.CustomSource
        P02_Prog_comune.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

    ''' <summary>
    ''' Item order fixes the codes Registra writes: index 0 becomes "001" and index 1 becomes "002".
    ''' Setting index 0 raises SelectedIndexChanged, which hides the modified-plant fields from the
    ''' start.
    ''' </summary>
    Private Sub CaricaCombo()
        P02_selTipo.Items.Add("Impianto nuovo")
        P02_selTipo.Items.Add("Impianto modificato")
        P02_selTipo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the map from the controls alone, not from dati, so keys Registra does not list (such
    ''' as the P01_ ones) are dropped. Plant type is stored as the 1-based index padded to three
    ''' digits, e.g. index 1 gives "002", and the two check boxes are stored as their Boolean text.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)
        On Error Resume Next


        Dim out = New Dictionary(Of String, String) From {
            {"P02_Ins_ditta", P02_Ins_ditta.Text},
            {"P02_Ins_comune", P02_Ins_comune.Text},
            {"P02_Ins_prov", P02_Ins_prov.Text},
            {"P02_Ins_cap", P02_Ins_cap.Text},
            {"P02_Ins_piva", P02_Ins_piva.Text},
            {"P02_Ins_via", P02_Ins_via.Text},
            {"P02_Prog_ditta", P02_Prog_ditta.Text},
            {"P02_Prog_comune", P02_Prog_comune.Text},
            {"P02_Prog_prov", P02_Prog_prov.Text},
            {"P02_Prog_cap", P02_Prog_cap.Text},
            {"P02_Prog_via", P02_Prog_via.Text},
            {"P02_kW", P02_kW.Text},
            {"P02_selTipo", (P02_selTipo.SelectedIndex + 1).ToString("000")},
            {"P02_chk_Risc", P02_chk_Risc.Checked},
            {"P02_chk_Acs", P02_chk_Acs.Checked},
            {"P02_anno", txtAnno.Text},
            {"P02_matricola", txtMatricola.Text},
            {"P02_sigla", txtSigla.Text},
            {"pathname", pathname},
            {"guidPrj", guidPrj}
        }
        Return out
    End Function

    ''' <summary>
    ''' Reverses Registra: every key missing from dati resets its control to empty, unchecked or no
    ''' selection, so an empty map clears the page.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        ' new_load can leave dati as Nothing when the JSON is the literal null, so a fresh empty
        ' map is used instead.
        If IsNothing(dati) Then
            dati = New Dictionary(Of String, String)
        End If
        ' When the P01 type code is "001" and the installer boxes are all blank, the installer is
        ' copied from the P01_Ins_ keys; for instance an empty page with P01_Ins_ditta set shows
        ' that name here. The tax number box is not part of the blank test, so a filled tax number
        ' alone still counts as empty.
        If dati.ContainsKey("P01_selTipoRic") AndAlso dati.Item("P01_selTipoRic") = "001" Then
            'SE il tipo ric è ordine, l'installatore va precaricato. Se la form passata è vuota, precarichiamo l'installatore con cio che c'è in P01
            If (P02_Ins_ditta.Text = "" And P02_Ins_comune.Text = "" And P02_Ins_prov.Text = "" And P02_Ins_cap.Text = "" And P02_Ins_via.Text = "") Then
                If dati.ContainsKey("P01_Ins_ditta") Then
                    P02_Ins_ditta.Text = dati.Item("P01_Ins_ditta")
                Else
                    P02_Ins_ditta.Text = ""
                End If
                If dati.ContainsKey("P01_Ins_comune") Then
                    P02_Ins_comune.Text = dati.Item("P01_Ins_comune")
                Else
                    P02_Ins_comune.Text = ""
                End If

                If dati.ContainsKey("P01_Ins_prov") Then
                    P02_Ins_prov.Text = dati.Item("P01_Ins_prov")
                Else
                    P02_Ins_prov.Text = ""
                End If

                If dati.ContainsKey("P01_Ins_cap") Then
                    P02_Ins_cap.Text = dati.Item("P01_Ins_cap")
                Else
                    P02_Ins_cap.Text = ""
                End If

                If dati.ContainsKey("P01_Ins_piva") Then
                    P02_Ins_piva.Text = dati.Item("P01_Ins_piva")
                Else
                    P02_Ins_piva.Text = ""
                End If

                If dati.ContainsKey("P01_Ins_via") Then
                    P02_Ins_via.Text = dati.Item("P01_Ins_via")
                Else
                    P02_Ins_via.Text = ""
                End If
            Else
                'Se la form contiene dati li metto di P02
                If dati.ContainsKey("P02_Ins_ditta") Then
                    P02_Ins_ditta.Text = dati.Item("P02_Ins_ditta")
                Else
                    P02_Ins_ditta.Text = ""
                End If
                If dati.ContainsKey("P02_Ins_comune") Then
                    P02_Ins_comune.Text = dati.Item("P02_Ins_comune")
                Else
                    P02_Ins_comune.Text = ""
                End If

                If dati.ContainsKey("P02_Ins_prov") Then
                    P02_Ins_prov.Text = dati.Item("P02_Ins_prov")
                Else
                    P02_Ins_prov.Text = ""
                End If

                If dati.ContainsKey("P02_Ins_cap") Then
                    P02_Ins_cap.Text = dati.Item("P02_Ins_cap")
                Else
                    P02_Ins_cap.Text = ""
                End If

                If dati.ContainsKey("P02_Ins_piva") Then
                    P02_Ins_piva.Text = dati.Item("P02_Ins_piva")
                Else
                    P02_Ins_piva.Text = ""
                End If

                If dati.ContainsKey("P02_Ins_via") Then
                    P02_Ins_via.Text = dati.Item("P02_Ins_via")
                Else
                    P02_Ins_via.Text = ""
                End If
            End If
        Else

            ' For any other P01 type, or when it is missing, only the page's own P02_Ins_ keys are
            ' used.
            If dati.ContainsKey("P02_Ins_ditta") Then
                P02_Ins_ditta.Text = dati.Item("P02_Ins_ditta")
            Else
                P02_Ins_ditta.Text = ""
            End If
            If dati.ContainsKey("P02_Ins_comune") Then
                P02_Ins_comune.Text = dati.Item("P02_Ins_comune")
            Else
                P02_Ins_comune.Text = ""
            End If

            If dati.ContainsKey("P02_Ins_prov") Then
                P02_Ins_prov.Text = dati.Item("P02_Ins_prov")
            Else
                P02_Ins_prov.Text = ""
            End If

            If dati.ContainsKey("P02_Ins_cap") Then
                P02_Ins_cap.Text = dati.Item("P02_Ins_cap")
            Else
                P02_Ins_cap.Text = ""
            End If

            If dati.ContainsKey("P02_Ins_piva") Then
                P02_Ins_piva.Text = dati.Item("P02_Ins_piva")
            Else
                P02_Ins_piva.Text = ""
            End If

            If dati.ContainsKey("P02_Ins_via") Then
                P02_Ins_via.Text = dati.Item("P02_Ins_via")
            Else
                P02_Ins_via.Text = ""
            End If
        End If


        ' Designer fields are never prefilled from P01 and are always read from this page's own
        ' keys.
        If dati.ContainsKey("P02_Prog_ditta") Then
            P02_Prog_ditta.Text = dati.Item("P02_Prog_ditta")
        Else
            P02_Prog_ditta.Text = ""
        End If
        If dati.ContainsKey("P02_Prog_comune") Then
            P02_Prog_comune.Text = dati.Item("P02_Prog_comune")
        Else
            P02_Prog_comune.Text = ""
        End If

        If dati.ContainsKey("P02_Prog_prov") Then
            P02_Prog_prov.Text = dati.Item("P02_Prog_prov")
        Else
            P02_Prog_prov.Text = ""
        End If

        If dati.ContainsKey("P02_Prog_cap") Then
            P02_Prog_cap.Text = dati.Item("P02_Prog_cap")
        Else
            P02_Prog_cap.Text = ""
        End If

        If dati.ContainsKey("P02_Prog_via") Then
            P02_Prog_via.Text = dati.Item("P02_Prog_via")
        Else
            P02_Prog_via.Text = ""
        End If

        If dati.ContainsKey("P02_kW") Then
            P02_kW.Text = dati.Item("P02_kW")
        Else
            P02_kW.Text = ""
        End If

        ' Turns the stored code back into an index, e.g. "002" gives 1, which shows the
        ' modified-plant fields. A value CInt cannot convert raises an error that On Error Resume
        ' Next skips, leaving the previous selection.
        If dati.ContainsKey("P02_selTipo") Then
            P02_selTipo.SelectedIndex = CInt(dati.Item("P02_selTipo")) - 1
        Else
            P02_selTipo.SelectedIndex = -1
        End If


        ' Expects the "True"/"False" text Registra writes; other text fails CBool and the box
        ' keeps its previous state.
        If dati.ContainsKey("P02_chk_Risc") Then
            P02_chk_Risc.Checked = CBool(dati.Item("P02_chk_Risc"))
        Else
            P02_chk_Risc.Checked = False
        End If

        If dati.ContainsKey("P02_chk_Acs") Then
            P02_chk_Acs.Checked = CBool(dati.Item("P02_chk_Acs"))
        Else
            P02_chk_Acs.Checked = False
        End If

        If dati.ContainsKey("P02_anno") Then
            txtAnno.Text = dati.Item("P02_anno")
        Else
            txtAnno.Text = ""
        End If

        If dati.ContainsKey("P02_matricola") Then
            txtMatricola.Text = dati.Item("P02_matricola")
        Else
            txtMatricola.Text = ""
        End If

        If dati.ContainsKey("P02_sigla") Then
            txtSigla.Text = dati.Item("P02_sigla")
        Else
            txtSigla.Text = ""
        End If

        ' Both hidden values are reloaded here, so a later Registra hands back whatever the last
        ' load supplied.
        If dati.ContainsKey("pathname") Then
            pathname = dati.Item("pathname")
        Else
            pathname = ""
        End If

        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati.Item("guidPrj")
        Else
            guidPrj = ""
        End If

    End Sub

    ''' <summary>
    ''' Runs on every keystroke; when the lowercased text is a known town key, the box is replaced
    ''' by the stored label and the province and postal code are filled. dictComuni must already be
    ''' set by new_load_autocomplete.
    ''' </summary>
    Private Sub P02_Ins_comune_TextChanged(sender As Object, e As EventArgs) Handles P02_Ins_comune.TextChanged
        Dim anagrafica As Anagrafica

        ' Lowercasing lets "ROMA" and "roma" both match a key stored as "roma".
        If dictComuni.ContainsKey(P02_Ins_comune.Text.ToLower) Then
            anagrafica = dictComuni.Item(P02_Ins_comune.Text.ToLower)
            P02_Ins_comune.Text = anagrafica.label
            P02_Ins_prov.Text = anagrafica.Nome
            P02_Ins_cap.Text = anagrafica.CAP
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the installer town box, applied to the designer's town, province and postal
    ''' code.
    ''' </summary>
    Private Sub P02_Prog_comune_TextChanged(sender As Object, e As EventArgs) Handles P02_Prog_comune.TextChanged
        Dim anagrafica As Anagrafica

        If dictComuni.ContainsKey(P02_Prog_comune.Text.ToLower) Then
            anagrafica = dictComuni.Item(P02_Prog_comune.Text.ToLower)
            P02_Prog_comune.Text = anagrafica.label
            P02_Prog_prov.Text = anagrafica.Nome
            P02_Prog_cap.Text = anagrafica.CAP
        End If
    End Sub


    ''' <summary>
    ''' A typed name that exactly matches a known lowercased key loads that record from the database
    ''' and fills the installer boxes. A company uses its office address, its company name and its
    ''' VAT number. A person uses the home address, puts the tax code into the VAT box and leaves
    ''' the typed name as it is.
    ''' </summary>
    Private Sub P02_Ins_ditta_TextChanged(sender As Object, e As EventArgs) Handles P02_Ins_ditta.TextChanged
        Dim IdAnagrafica As Integer
        If dictAnagrafiche.ContainsKey(P02_Ins_ditta.Text.ToLower) Then
            IdAnagrafica = dictAnagrafiche.Item(P02_Ins_ditta.Text.ToLower)
            ' A new record object per match, filled by id with RetrieveFromDbSqlce; the False
            ' argument is passed as is.
            Dim anagrafica = New TERMOLOG.Archivi.Elementi.clAnagrafica
            anagrafica.RetrieveFromDbSqlce(IdAnagrafica, False)
            ' Street and house number are joined with one space, e.g. "Via Roma" and "5" become
            ' "Via Roma 5".
            If anagrafica.Impresa Then
                P02_Ins_via.Text = anagrafica.indirizzo_studio & " " & anagrafica.CivicoStudio
                P02_Ins_comune.Text = anagrafica.Comune_Studio.Nome
                P02_Ins_prov.Text = anagrafica.Comune_Studio.Provincia
                P02_Ins_cap.Text = anagrafica.cap_studio
                P02_Ins_ditta.Text = anagrafica.RagioneSociale
                P02_Ins_piva.Text = anagrafica.piva
            Else
                ' Town and province come from the record's home town object rather than from the
                ' plain text fields that MettiInstallatore uses.
                P02_Ins_via.Text = anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione
                P02_Ins_comune.Text = anagrafica.Comune_Abitazione.Nome
                P02_Ins_prov.Text = anagrafica.Comune_Abitazione.Provincia
                P02_Ins_cap.Text = anagrafica.cap_abitazione
                P02_Ins_piva.Text = anagrafica.cf
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the installer name box, but the designer page has no VAT box, so no tax
    ''' number is copied.
    ''' </summary>
    Private Sub P02_Prog_ditta_TextChanged(sender As Object, e As EventArgs) Handles P02_Prog_ditta.TextChanged
        Dim IdAnagrafica As Integer
        If dictAnagrafiche.ContainsKey(P02_Prog_ditta.Text.ToLower) Then
            IdAnagrafica = dictAnagrafiche.Item(P02_Prog_ditta.Text.ToLower)
            Dim anagrafica = New TERMOLOG.Archivi.Elementi.clAnagrafica
            anagrafica.RetrieveFromDbSqlce(IdAnagrafica, False)
            If anagrafica.Impresa Then
                P02_Prog_via.Text = anagrafica.indirizzo_studio & " " & anagrafica.CivicoStudio
                P02_Prog_comune.Text = anagrafica.Comune_Studio.Nome
                P02_Prog_prov.Text = anagrafica.Comune_Studio.Provincia
                P02_Prog_cap.Text = anagrafica.cap_studio
                P02_Prog_ditta.Text = anagrafica.RagioneSociale
            Else
                P02_Prog_via.Text = anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione
                P02_Prog_comune.Text = anagrafica.Comune_Abitazione.Nome
                P02_Prog_prov.Text = anagrafica.Comune_Abitazione.Provincia
                P02_Prog_cap.Text = anagrafica.cap_abitazione
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only index 1, the second combo item, shows the year, serial and code fields. Registra still
    ''' saves their text when they are hidden.
    ''' </summary>
    Private Sub P02_selTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P02_selTipo.SelectedIndexChanged
        If P02_selTipo.SelectedIndex = 1 Then
            lblAnno.Visible = True
            txtAnno.Visible = True
            lblMatricola.Visible = True
            txtMatricola.Visible = True
            lblSigla.Visible = True
            txtSigla.Visible = True
            lblEstremi.Visible = True
        Else
            lblAnno.Visible = False
            txtAnno.Visible = False
            lblMatricola.Visible = False
            txtMatricola.Visible = False
            lblSigla.Visible = False
            txtSigla.Visible = False
            lblEstremi.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' One handler serves both save buttons and tells them apart by sender. Any runtime error jumps
    ''' to ErroreSalvataggio, which shows its description instead of letting it escape.
    ''' </summary>
    Private Sub btnSalvaInstallatore_Click(sender As Object, e As EventArgs) Handles btnSalvaInstallatore.Click, btnSalvaProgettista.Click
        On Error GoTo ErroreSalvataggio
        ' Select Case True runs the first Case whose test is true, here a reference check against
        ' each button.
        Select Case True
            Case sender Is btnSalvaInstallatore
                ' A blank or whitespace-only name saves nothing and shows no message.
                If P02_Ins_ditta.Text.Trim <> "" Then
                    Dim anagrafica = New Archivi.Elementi.clAnagrafica
                    anagrafica.RagioneSociale = P02_Ins_ditta.Text
                    anagrafica.Impresa = True
                    anagrafica.indirizzo_abitazione = P02_Ins_via.Text
                    anagrafica.citta_abitazione = P02_Ins_comune.Text
                    anagrafica.cap_abitazione = P02_Ins_cap.Text
                    anagrafica.prov_abitazione = P02_Ins_prov.Text
                    anagrafica.piva = P02_Ins_piva.Text
                    anagrafica.indirizzo_studio = P02_Ins_via.Text
                    anagrafica.citta_studio = P02_Ins_comune.Text
                    anagrafica.cap_studio = P02_Ins_cap.Text
                    anagrafica.prov_studio = P02_Ins_prov.Text
                    anagrafica.indirizzo_studio = P02_Ins_via.Text
                    ' The same page values fill both the home and the office address sets, so the
                    ' record reads the same whichever set a later lookup uses.
                    If Not anagrafica.WriteOnDBSqlce() Then MessageBox.Show("Salvataggio non riuscito.", "Salvataggio anagrafica", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                    ' Raised only on success; a failed write has already left through Exit Sub.
                    RaiseEvent RefreshAnagrafica(Me, New System.EventArgs())
                End If
            Case sender Is btnSalvaProgettista
                If P02_Prog_ditta.Text.Trim <> "" Then
                    Dim anagrafica = New Archivi.Elementi.clAnagrafica
                    anagrafica.RagioneSociale = P02_Prog_ditta.Text
                    anagrafica.indirizzo_abitazione = P02_Prog_via.Text
                    anagrafica.citta_abitazione = P02_Prog_comune.Text
                    anagrafica.cap_abitazione = P02_Prog_cap.Text
                    anagrafica.prov_abitazione = P02_Prog_prov.Text
                    anagrafica.RagioneSociale = P02_Prog_ditta.Text
                    ' Impresa depends on the name just assigned, not on a check box, unlike the
                    ' installer, which is always saved as a company.
                    anagrafica.Impresa = (anagrafica.RagioneSociale <> "")
                    anagrafica.indirizzo_studio = P02_Prog_via.Text
                    anagrafica.citta_studio = P02_Prog_comune.Text
                    anagrafica.cap_studio = P02_Prog_cap.Text
                    anagrafica.prov_studio = P02_Prog_prov.Text
                    anagrafica.indirizzo_studio = P02_Prog_via.Text
                    If Not anagrafica.WriteOnDBSqlce() Then MessageBox.Show("Salvataggio non riuscito.", "Salvataggio anagrafica", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                    RaiseEvent RefreshAnagrafica(Me, New System.EventArgs())
                End If
        End Select
        ' Stops normal flow from falling into the error label below.
        Exit Sub
ErroreSalvataggio:
        MessageBox.Show(Err.Description, "Salvataggio anagrafica", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Both find buttons share this handler and pass on the click's event args unchanged.
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles btnFindUtente.Click, btnFindProgettista.Click
        RaiseEvent MostraAnagrafica(Me, e)
    End Sub

    ''' <summary>
    ''' The drop must carry data under the AdvTree node format, and the node's tag is read
    ''' late-bound as the record id. If that data or tag is missing, the failing line is skipped,
    ''' the id stays 0 and nothing changes.
    ''' </summary>
    Private Sub PanelUtente_DragDrop(sender As Object, e As DragEventArgs) Handles PanelInstallatore.DragDrop, P02_Ins_ditta.DragDrop, PanelProgettista.DragDrop, P02_Prog_ditta.DragDrop
        On Error Resume Next
        Dim idAnagrafica As Integer = e.Data.GetData("DevComponents.AdvTree.Node").tag
        If idAnagrafica > 0 Then
            Dim anagrafica = New Archivi.Elementi.clAnagrafica
            anagrafica.RetrieveFromDbSqlce(idAnagrafica, False)
            Select Case True
                ' Dropping on the panel or on its name box both route to the same filler.
                Case sender Is PanelProgettista, sender Is P02_Prog_ditta
                    MettiProgettista(anagrafica)
                Case sender Is PanelInstallatore, sender Is P02_Ins_ditta
                    MettiInstallatore(anagrafica)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Setting each box raises its TextChanged handler, but the boxes set later overwrite what
    ''' those handlers change. For example, the town handler may fill province and postal code, and
    ''' then the province and postal code lines here replace them.
    ''' </summary>
    Sub MettiInstallatore(ByVal anag As TERMOLOG.Archivi.Elementi.clAnagrafica)
        If anag.Impresa Then
            P02_Ins_ditta.Text = anag.RagioneSociale
            P02_Ins_piva.Text = anag.piva
            P02_Ins_comune.Text = anag.citta_studio
            P02_Ins_cap.Text = anag.cap_studio
            P02_Ins_prov.Text = anag.prov_studio
            P02_Ins_via.Text = anag.indirizzo_studio
        Else
            ' A person's display name comes from the record's ToString, and the tax code goes into
            ' the VAT box.
            P02_Ins_ditta.Text = anag.ToString()
            P02_Ins_piva.Text = anag.cf
            P02_Ins_via.Text = anag.indirizzo_abitazione
            P02_Ins_comune.Text = anag.citta_abitazione
            P02_Ins_cap.Text = anag.cap_abitazione
            P02_Ins_prov.Text = anag.prov_abitazione
        End If
    End Sub
    ''' <summary>
    ''' Fills the designer boxes from a record; no tax number is copied because the designer page
    ''' has no VAT box.
    ''' </summary>
    Sub MettiProgettista(anag As TERMOLOG.Archivi.Elementi.clAnagrafica)
        If anag.Impresa Then
            P02_Prog_ditta.Text = anag.RagioneSociale
            P02_Prog_via.Text = anag.indirizzo_studio
            P02_Prog_comune.Text = anag.citta_studio
            P02_Prog_cap.Text = anag.cap_studio
            P02_Prog_prov.Text = anag.prov_studio
            P02_Prog_via.Text = anag.indirizzo_studio
        Else
            ' A person's display name is built as first name, one space, then surname.
            P02_Prog_ditta.Text = anag.Nome + " " + anag.Cognome
            P02_Prog_via.Text = anag.indirizzo_abitazione
            P02_Prog_comune.Text = anag.citta_abitazione
            P02_Prog_cap.Text = anag.cap_abitazione
            P02_Prog_prov.Text = anag.prov_abitazione
            P02_Prog_via.Text = anag.indirizzo_abitazione
        End If
    End Sub

    ''' <summary>
    ''' Allowing every effect on each drag move keeps the drop possible over the four targets; with
    ''' no effect set, DragDrop would not be raised.
    ''' </summary>
    Private Sub PanelUtente_DragOver(sender As Object, e As DragEventArgs) Handles PanelInstallatore.DragOver, P02_Ins_ditta.DragOver, PanelProgettista.DragOver, P02_Prog_ditta.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Sets the effect as soon as the drag enters, so the cursor already shows a drop is allowed
    ''' before the first DragOver.
    ''' </summary>
    Private Sub PanelUtente_DragEnter(sender As Object, e As DragEventArgs) Handles PanelInstallatore.DragEnter, P02_Ins_ditta.DragEnter, PanelProgettista.DragEnter, P02_Prog_ditta.DragEnter
        e.Effect = DragDropEffects.All

    End Sub

End Class
