' Provides the edit page for the first section of an INAIL practice. It covers the practice name,
' the INAIL office, the user, the requester and its role, the installation address, the signature
' place and date, six attachment print flags and an image. new_load turns a JSON object of string
' pairs into the dati dictionary, and Mostra copies dati into the controls. Registra reads the
' controls back into a new dictionary that uses the same keys. new_load_autocomplete must run
' before new_load, because settaAutocomplete binds whichever suggestion lists the fields hold at
' that moment. It also supplies the lower-case lookup dictionaries that the TextChanged handlers
' read to fill neighbouring boxes from archive records, and those handlers expect the dictionaries
' to be present before any text is set. Archive records can also arrive by drag and drop of tree
' nodes, and the two events let the host refresh or show its archive.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Public Class P01

    Public Event RefreshAnagrafica(sender As Object, e As EventArgs)
    Public Event MostraAnagrafica(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Kept only to round-trip the practice: Mostra reads it from dati and Registra writes it back
    ''' unchanged.
    ''' </summary>
    Dim pathname As String
    ''' <summary>
    ''' Same round trip as pathname; no control shows it.
    ''' </summary>
    Dim guidPrj As String
    ''' <summary>
    ''' The values last passed to new_load, keyed by control name; Mostra reads it and Registra
    ''' never changes it.
    ''' </summary>
    Dim dati As Dictionary(Of String, String)
    ''' <summary>
    ''' Maps a lower-cased name to an archive id; the name TextChanged handlers look typed text up
    ''' here.
    ''' </summary>
    Dim dictNomi As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Maps a lower-cased surname to an archive id, read by the two surname handlers.
    ''' </summary>
    Dim dictCognomi As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Suggestion list shared by the user and requester name boxes, replaced by the caller's
    ''' collection in new_load_autocomplete.
    ''' </summary>
    Dim listanomiCognomi As New AutoCompleteStringCollection
    ''' <summary>
    ''' Suggestion list shared by the user and requester surname boxes.
    ''' </summary>
    Dim listaCognomiNomi As New AutoCompleteStringCollection
    Dim listaImprese As New AutoCompleteStringCollection
    ''' <summary>
    ''' Maps a lower-cased firm name to an archive id, read by the firm box handler.
    ''' </summary>
    Dim dictImprese As Dictionary(Of String, Integer)
    Dim listaComuni As New AutoCompleteStringCollection
    ''' <summary>
    ''' Maps lower-cased town text to an entry whose label is the town name, whose Nome is the
    ''' province and whose CAP is the postcode; Mostra and the four town handlers use it.
    ''' </summary>
    Dim dictComuni As Dictionary(Of String, Anagrafica)
    Dim listaAnagrafiche As New AutoCompleteStringCollection
    Dim dictAnagrafiche As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Sets the suggestion modes, fills the role list and starts with an empty dati, so that a
    ''' Mostra before new_load shows only defaults. The lookup dictionaries stay unset until
    ''' new_load_autocomplete.
    ''' </summary>
    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        inizializzaControlli()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CaricaCombo()
        pathname = ""
        guidPrj = ""
        dati = New Dictionary(Of String, String)
        settaWatermarks()
    End Sub
    ''' <summary>
    ''' An empty string gives an empty dictionary, so the next Mostra applies every default.
    ''' Otherwise the JSON must be an object whose values are all strings. This method does not
    ''' update the controls; Mostra must follow. It then binds the suggestion lists currently held
    ''' in the fields.
    ''' </summary>
    Friend Sub new_load(json As String)
        If json = "" Then
            dati = New Dictionary(Of String, String)
        Else
            ' The type string names the closed generic Dictionary(Of String, String), so Json.NET
            ' builds that type and the result can be stored in dati.
            dati = Newtonsoft.Json.JsonConvert.DeserializeObject(json, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
        End If

        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' Gives every lookup box suggestions from a custom list. The three address town boxes also
    ''' complete inline (SuggestAppend), while the INAIL town box only suggests. A failing
    ''' assignment is skipped because of On Error Resume Next.
    ''' </summary>
    Private Sub inizializzaControlli()
        On Error Resume Next
        With Me.P01_Utente_nome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Utente_cognome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Ric_nome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Ric_cognome
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Ric_ditta
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Dip_INAIL_comune
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
        With Me.P01_Utente_comune
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        With Me.P01_Ric_comune
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        With Me.P01_Imp_comune
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
    End Sub

    ''' <summary>
    ''' Gives each empty input a grey italic hint through SetCueText.
    ''' </summary>
    Private Sub settaWatermarks()
        SetCueText(P01_Nome_Pratica, "Inserisci il nome della pratica")
        SetCueText(P01_Dip_INAIL_comune, "Inserisci il comune del dipartimento INAIL")
        SetCueText(P01_Dip_INAIL_indirizzo, "Inserisci l'indirizzo del dipartimento INAIL")
        SetCueText(P01_Utente_nome, "Nome")
        SetCueText(P01_Utente_cognome, "Cognome")
        SetCueText(P01_Utente_piva, "Partita IVA o Codice Fiscale")
        SetCueText(P01_Utente_via, "Indirizzo")
        SetCueText(P01_Utente_comune, "Comune")
        SetCueText(P01_Utente_prov, "Provincia")
        SetCueText(P01_Utente_cap, "CAP")
        SetCueText(P01_Ric_nome, "Nome")
        SetCueText(P01_Ric_cognome, "Cognome")
        SetCueText(P01_Ric_piva, "Partita IVA o Codice Fiscale")
        SetCueText(P01_Ric_ditta, "Ditta")
        SetCueText(P01_Ric_comune, "Comune")
        SetCueText(P01_Ric_prov, "Provincia")
        SetCueText(P01_Ric_cap, "CAP")
        SetCueText(P01_Ric_via, "Indirizzo")
        SetCueText(P01_Ric_tel, "Telefono")
        SetCueText(P01_Ric_fax, "Fax")
        SetCueText(P01_selTipoRic, "Seleziona ruolo")
        SetCueText(P01_Ric_pec, "Indirizzo PEC")
        SetCueText(P01_Imp_via, "Indirizzo")
        SetCueText(P01_Imp_comune, "Comune")
        SetCueText(P01_Imp_prov, "Provincia")
        SetCueText(P01_Imp_cap, "CAP")
        SetCueText(P01_Firma_loc, "Località")
        SetCueText(P01_Firma_data, "Data")
    End Sub
    ''' <summary>
    ''' Only DotNetBar ComboBoxEx and TextBoxX controls get a watermark; any other control passed in
    ''' is left as it is, with no error.
    ''' </summary>
    Public Sub SetCueText(ByVal control As Control, ByVal text As String)
        If TypeOf control Is DevComponents.DotNetBar.Controls.ComboBoxEx Then
            With CType(control, DevComponents.DotNetBar.Controls.ComboBoxEx)
                .WatermarkFont = Strumenti.Programma.fontNuovoItalic
                .WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
                .WatermarkText = text
            End With
        ElseIf TypeOf control Is DevComponents.DotNetBar.Controls.TextBoxX Then
            With CType(control, DevComponents.DotNetBar.Controls.TextBoxX)
                .WatermarkFont = Strumenti.Programma.fontNuovoItalic
                .WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
                .WatermarkText = text
            End With
        Else

        End If
    End Sub

    ''' <summary>
    ''' The user and requester boxes share one list per kind, and all four town boxes share
    ''' listaComuni. Later changes to those collection objects therefore show up in every box bound
    ''' to them.
    ''' </summary>
    Private Sub settaAutocomplete()

        P01_Utente_nome.AutoCompleteCustomSource = listanomiCognomi
        P01_Ric_nome.AutoCompleteCustomSource = listanomiCognomi
        P01_Utente_cognome.AutoCompleteCustomSource = listaCognomiNomi
        P01_Ric_cognome.AutoCompleteCustomSource = listaCognomiNomi
        P01_Ric_ditta.AutoCompleteCustomSource = listaImprese
        P01_Dip_INAIL_comune.AutoCompleteCustomSource = listaComuni
        P01_Utente_comune.AutoCompleteCustomSource = listaComuni
        P01_Ric_comune.AutoCompleteCustomSource = listaComuni
        P01_Imp_comune.AutoCompleteCustomSource = listaComuni


    End Sub

    ''' <summary>
    ''' Stores the caller's collections and dictionaries as references, so this form and the caller
    ''' share the same objects; ByRef is never used to write back. The controls switch to the new
    ''' lists only when settaAutocomplete runs, in new_load.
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
    ''' Item order is significant. Index 3 is the "other" choice that shows txtAltraQualità, and
    ''' Registra saves the position plus one, so reordering would change the meaning of saved
    ''' practices.
    ''' </summary>
    Private Sub CaricaCombo()
        Me.P01_selTipoRic.Items.Add("Installatore")
        Me.P01_selTipoRic.Items.Add("Utente")
        Me.P01_selTipoRic.Items.Add("Amministratore del condominio")
        Me.P01_selTipoRic.Items.Add("Altro (specificare)")
        Me.P01_selTipoRic.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds a fresh dictionary with one key for each value Mostra reads. Because of On Error
    ''' Resume Next, a failing step, such as the image copy, is skipped and the remaining keys are
    ''' still added. It also writes the image name into the global program object, outside the
    ''' returned dictionary.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)
        On Error Resume Next
        Dim d As New Dictionary(Of String, String)
        d.Add("P01_Nome_Pratica", Me.P01_Nome_Pratica.Text)
        d.Add("P01_Dip_INAIL_comune", Me.P01_Dip_INAIL_comune.Text)
        d.Add("P01_Dip_INAIL_indirizzo", Me.P01_Dip_INAIL_indirizzo.Text)

        d.Add("P01_Utente_nome", Me.P01_Utente_nome.Text)
        d.Add("P01_Utente_cognome", Me.P01_Utente_cognome.Text)
        d.Add("P01_Utente_piva", Me.P01_Utente_piva.Text)

        d.Add("P01_Utente_via", Me.P01_Utente_via.Text)
        d.Add("P01_Utente_comune", Me.P01_Utente_comune.Text)
        d.Add("P01_Utente_prov", Me.P01_Utente_prov.Text)
        d.Add("P01_Utente_cap", Me.P01_Utente_cap.Text)

        d.Add("P01_Ric_nome", Me.P01_Ric_nome.Text)
        d.Add("P01_Ric_cognome", Me.P01_Ric_cognome.Text)
        d.Add("P01_Ric_piva", Me.P01_Ric_piva.Text)
        d.Add("P01_Ric_ditta", Me.P01_Ric_ditta.Text)

        d.Add("P01_Ric_comune", Me.P01_Ric_comune.Text)
        d.Add("P01_Ric_prov", Me.P01_Ric_prov.Text)
        d.Add("P01_Ric_cap", Me.P01_Ric_cap.Text)
        d.Add("P01_Ric_via", Me.P01_Ric_via.Text)
        d.Add("P01_Ric_tel", Me.P01_Ric_tel.Text)
        d.Add("P01_Ric_fax", Me.P01_Ric_fax.Text)
        ' Saves the role as a three-digit position: "Utente" at index 1 becomes "002", and no
        ' selection (-1) becomes "000", which Mostra turns back into index -1.
        d.Add("P01_selTipoRic", (P01_selTipoRic.SelectedIndex + 1).ToString("000"))
        d.Add("P01_selTipoRic_altro", Me.txtAltraQualità.Text)

        d.Add("P01_Ric_pec", Me.P01_Ric_pec.Text)

        d.Add("P01_Imp_comune", Me.P01_Imp_comune.Text)
        d.Add("P01_Imp_via", Me.P01_Imp_via.Text)
        d.Add("P01_Imp_prov", Me.P01_Imp_prov.Text)
        d.Add("P01_Imp_cap", Me.P01_Imp_cap.Text)
        d.Add("P01_Firma_loc", Me.P01_Firma_loc.Text)


        ' Accepts day, month and year split by slashes or dashes and stores them as
        ' year-month-day. For example, "7-1-2023" is saved as "2023-1-7" with no zero padding. If
        ' the text does not split into exactly three parts, no date key is added and Mostra later
        ' clears the box.
        If Me.P01_Firma_data.Text <> "" Then
            Dim elements() As String = Me.P01_Firma_data.Text.Replace("/", "-").Split("-")
            If elements.Length = 3 Then
                d.Add("P01_Firma_data", elements(2) & "-" & elements(1) & "-" & elements(0))
            End If
        Else
            d.Add("P01_Firma_data", "")
        End If
        ' Each Boolean is stored in the string dictionary as "True" or "False", which CBool in
        ' Mostra reads back.
        d.Add("P01_chkAllegato_RD_stampa", P01_chkAllegato_RD_stampa.Checked)
        d.Add("P01_chkAllegato_RR_stampa", P01_chkAllegato_RR_stampa.Checked)
        d.Add("P01_chk_Allegato_RR_gen_stampa", P01_chk_Allegato_RR_gen_stampa.Checked)
        d.Add("P01_chk_Allegato_RR_circ_stampa", P01_chk_Allegato_RR_circ_stampa.Checked)
        d.Add("P01_chk_Allegato_si_stampa", P01_chk_Allegato_si_stampa.Checked)
        d.Add("P01_chk_Allegato_Rel_Tec_stampa", P01_chk_Allegato_Rel_Tec_stampa.Checked)
        d.Add("pathname", pathname)
        d.Add("guidPrj", guidPrj)
        ' Copies the chosen image into the temp folder under its bare file name, keeping any file
        ' already there with that name. Only the file name goes to the program object, and Mostra
        ' rebuilds the full path from the temp folder and that name.
        If CtrImmagine1.NomeImmagine <> "" Then
            Dim dest As String = System.IO.Path.GetFileName(CtrImmagine1.NomeImmagine)
            dest = IO.Path.Combine(Archivi.ClGlobal.folderTemp, dest)
            If Not IO.File.Exists(dest) Then IO.File.Copy(CtrImmagine1.NomeImmagine, dest)
            Archivi.ClGlobal.prog.Immagine = IO.Path.GetFileName(CtrImmagine1.NomeImmagine)
        Else
            Archivi.ClGlobal.prog.Immagine = ""
        End If
        Return d
    End Function
    ''' <summary>
    ''' Copies dati into the controls. A missing key falls back to a default: an empty text,
    ''' "Pratica INAIL" for the practice name, no role, or an unchecked box. With On Error Resume
    ''' Next, a value that cannot be converted (for example a non-numeric role) leaves that control
    ''' unchanged and the rest still load.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        If IsNothing(dati) Then dati = New Dictionary(Of String, String)
        ' Assigning a name, surname or town can fire a TextChanged lookup that refills the
        ' neighbouring boxes from the archive. The firm lookup is detached while the firm is
        ' assigned. The keys are assigned in an order where each
        ' related field comes after its trigger, so the stored values written later win over the
        ' archive ones.
        If dati.ContainsKey("P01_Nome_Pratica") Then
            Me.P01_Nome_Pratica.Text = dati("P01_Nome_Pratica")
        Else
            Me.P01_Nome_Pratica.Text = "Pratica INAIL"
        End If
        If dati.ContainsKey("P01_Dip_INAIL_comune") Then
            Me.P01_Dip_INAIL_comune.Text = dati("P01_Dip_INAIL_comune")
        Else
            Me.P01_Dip_INAIL_comune.Text = ""
        End If
        If dati.ContainsKey("P01_Dip_INAIL_indirizzo") Then
            Me.P01_Dip_INAIL_indirizzo.Text = dati("P01_Dip_INAIL_indirizzo")
        Else
            Me.P01_Dip_INAIL_indirizzo.Text = ""
        End If

        If dati.ContainsKey("P01_Utente_nome") Then
            Me.P01_Utente_nome.Text = dati("P01_Utente_nome")
        Else
            Me.P01_Utente_nome.Text = ""
        End If
        If dati.ContainsKey("P01_Utente_cognome") Then
            Me.P01_Utente_cognome.Text = dati("P01_Utente_cognome")
        Else
            Me.P01_Utente_cognome.Text = ""
        End If
        If dati.ContainsKey("P01_Utente_piva") Then
            Me.P01_Utente_piva.Text = dati("P01_Utente_piva")
        Else
            Me.P01_Utente_piva.Text = ""
        End If

        If dati.ContainsKey("P01_Utente_via") Then
            Me.P01_Utente_via.Text = dati("P01_Utente_via")
        Else
            Me.P01_Utente_via.Text = ""
        End If
        If dati.ContainsKey("P01_Utente_comune") Then
            Me.P01_Utente_comune.Text = dati("P01_Utente_comune")
        Else
            Me.P01_Utente_comune.Text = ""
        End If
        If dati.ContainsKey("P01_Utente_prov") Then
            Me.P01_Utente_prov.Text = dati("P01_Utente_prov")
        Else
            Me.P01_Utente_prov.Text = ""
        End If
        If dati.ContainsKey("P01_Utente_cap") Then
            Me.P01_Utente_cap.Text = dati("P01_Utente_cap")
        Else
            Me.P01_Utente_cap.Text = ""
        End If

        If dati.ContainsKey("P01_Ric_nome") Then
            Me.P01_Ric_nome.Text = dati("P01_Ric_nome")
        Else
            Me.P01_Ric_nome.Text = ""
        End If
        If dati.ContainsKey("P01_Ric_cognome") Then
            Me.P01_Ric_cognome.Text = dati("P01_Ric_cognome")
        Else
            Me.P01_Ric_cognome.Text = ""
        End If
        If dati.ContainsKey("P01_Ric_piva") Then
            Me.P01_Ric_piva.Text = dati("P01_Ric_piva")
        Else
            Me.P01_Ric_piva.Text = ""
        End If
        RemoveHandler P01_Ric_ditta.TextChanged, AddressOf P01_Ric_ditta_TextChanged
        If dati.ContainsKey("P01_Ric_ditta") Then
            Me.P01_Ric_ditta.Text = dati("P01_Ric_ditta")
        Else
            Me.P01_Ric_ditta.Text = ""
        End If
        ' Reattached so that later typing in the firm box triggers the firm lookup again.
        AddHandler P01_Ric_ditta.TextChanged, AddressOf P01_Ric_ditta_TextChanged

        If dati.ContainsKey("P01_Ric_comune") Then
            Me.P01_Ric_comune.Text = dati("P01_Ric_comune")
        Else
            Me.P01_Ric_comune.Text = ""
        End If
        If dati.ContainsKey("P01_Ric_prov") Then
            Me.P01_Ric_prov.Text = dati("P01_Ric_prov")
        Else
            Me.P01_Ric_prov.Text = ""
        End If
        If dati.ContainsKey("P01_Ric_cap") Then
            Me.P01_Ric_cap.Text = dati("P01_Ric_cap")
        Else
            Me.P01_Ric_cap.Text = ""
        End If

        If dati.ContainsKey("P01_Ric_via") Then
            Me.P01_Ric_via.Text = dati("P01_Ric_via")
        Else
            Me.P01_Ric_via.Text = ""
        End If
        If dati.ContainsKey("P01_Ric_tel") Then
            Me.P01_Ric_tel.Text = dati("P01_Ric_tel")
        Else
            Me.P01_Ric_tel.Text = ""
        End If

        If dati.ContainsKey("P01_Ric_fax") Then
            Me.P01_Ric_fax.Text = dati("P01_Ric_fax")
        Else
            Me.P01_Ric_fax.Text = ""
        End If

        If dati.ContainsKey("P01_selTipoRic") Then
            ' Reverses the save format: "003" gives CInt 3, so index 2 is selected.
            Me.P01_selTipoRic.SelectedIndex = CInt(dati("P01_selTipoRic")) - 1
        Else
            Me.P01_selTipoRic.SelectedIndex = -1
        End If
        If dati.ContainsKey("P01_selTipoRic_altro") Then
            Me.txtAltraQualità.Text = dati("P01_selTipoRic_altro")
        Else
            Me.txtAltraQualità.Text = ""
        End If

        If dati.ContainsKey("P01_Ric_pec") Then
            Me.P01_Ric_pec.Text = dati("P01_Ric_pec")
        Else
            Me.P01_Ric_pec.Text = ""
        End If


        If dati.ContainsKey("P01_Imp_comune") Then
            Me.P01_Imp_comune.Text = dati("P01_Imp_comune")
        Else
            Me.P01_Imp_comune.Text = ""
        End If

        If dati.ContainsKey("P01_Imp_via") Then
            Me.P01_Imp_via.Text = dati("P01_Imp_via")
        Else
            Me.P01_Imp_via.Text = ""
        End If

        If dati.ContainsKey("P01_Imp_prov") Then
            Me.P01_Imp_prov.Text = dati("P01_Imp_prov")
        Else
            Me.P01_Imp_prov.Text = ""
        End If

        If dati.ContainsKey("P01_Imp_cap") Then
            Me.P01_Imp_cap.Text = dati("P01_Imp_cap")
        Else
            Me.P01_Imp_cap.Text = ""
        End If
        If dati.ContainsKey("P01_Firma_loc") Then
            Me.P01_Firma_loc.Text = dati("P01_Firma_loc")
        Else
            Me.P01_Firma_loc.Text = ""
        End If

        ' Reverses the saved year-month-day. For example, "2024-03-25" becomes "25/03/2024". An
        ' empty stored date or a missing key clears it.
        If dati.ContainsKey("P01_Firma_data") Then
            If dati("P01_Firma_data") <> "" Then
                Dim elements() As String = dati("P01_Firma_data").Split("-")
                If elements.Length = 3 Then
                    Me.P01_Firma_data.Text = elements(2) & "/" & elements(1) & "/" & elements(0)
                End If
            Else
                Me.P01_Firma_data.Text = ""
            End If
        Else
            Me.P01_Firma_data.Text = ""
        End If

        If dati.ContainsKey("P01_chkAllegato_RD_stampa") Then
            P01_chkAllegato_RD_stampa.Checked = CBool(dati("P01_chkAllegato_RD_stampa"))
        Else
            P01_chkAllegato_RD_stampa.Checked = False
        End If
        If dati.ContainsKey("P01_chkAllegato_RR_stampa") Then
            P01_chkAllegato_RR_stampa.Checked = CBool(dati("P01_chkAllegato_RR_stampa"))
        Else
            P01_chkAllegato_RR_stampa.Checked = False
        End If
        If dati.ContainsKey("P01_chk_Allegato_RR_gen_stampa") Then
            P01_chk_Allegato_RR_gen_stampa.Checked = CBool(dati("P01_chk_Allegato_RR_gen_stampa"))
        Else
            P01_chk_Allegato_RR_gen_stampa.Checked = False
        End If
        If dati.ContainsKey("P01_chk_Allegato_RR_circ_stampa") Then
            P01_chk_Allegato_RR_circ_stampa.Checked = CBool(dati("P01_chk_Allegato_RR_circ_stampa"))
        Else
            P01_chk_Allegato_RR_circ_stampa.Checked = False
        End If
        If dati.ContainsKey("P01_chk_Allegato_si_stampa") Then
            P01_chk_Allegato_si_stampa.Checked = CBool(dati("P01_chk_Allegato_si_stampa"))
        Else
            P01_chk_Allegato_si_stampa.Checked = False
        End If
        If dati.ContainsKey("P01_chk_Allegato_Rel_Tec_stampa") Then
            P01_chk_Allegato_Rel_Tec_stampa.Checked = CBool(dati("P01_chk_Allegato_Rel_Tec_stampa"))
        Else
            P01_chk_Allegato_Rel_Tec_stampa.Checked = False
        End If
        ' pathname and guidPrj go back into fields, not controls, so Registra can return them
        ' unchanged.
        If dati.ContainsKey("pathname") Then
            pathname = dati("pathname")
        Else
            pathname = ""
        End If
        If dati.ContainsKey("guidPrj") Then
            guidPrj = dati("guidPrj")
        Else
            guidPrj = ""
        End If
        ' For a loaded practice, the INAIL address and the installation province and postcode are
        ' recalculated from the town dictionary. These recalculated values replace the ones just
        ' loaded from dati.
        If dati.Count > 0 Then
            If dictComuni.ContainsKey(dati("P01_Dip_INAIL_comune").ToLower) Then
                ' The INAIL office is looked up by the province stored in the town entry's Nome,
                ' and only its address column is used here.
                Dim r As DataRow = ArchivioGenerale.DAInail.GetInailFromProvincia(Strumenti.Programma.Nome_db, dictComuni(dati("P01_Dip_INAIL_comune").ToLower).Nome)
                Me.P01_Dip_INAIL_indirizzo.Text = CStr(r("indirizzo"))
            End If
            If dictComuni.ContainsKey(dati("P01_Imp_comune").ToLower) Then
                Me.P01_Imp_prov.Text = dictComuni(dati("P01_Imp_comune").ToLower).Nome
                Me.P01_Imp_cap.Text = dictComuni(dati("P01_Imp_comune").ToLower).CAP
            End If
        End If
        ' An empty stored name clears the image; otherwise the name is combined with the temp
        ' folder, where Registra copied the file.
        If ClGlobal.prog.Immagine = "" Then
            CtrImmagine1.NomeImmagine = ""
        Else
            CtrImmagine1.NomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, ClGlobal.prog.Immagine)
        End If


    End Sub
    ''' <summary>
    ''' Fills only the installation address, from the office fields for a firm and from the home
    ''' fields otherwise. Setting the town first lets its handler fill province and postcode, which
    ''' the next lines then replace with the record's own values.
    ''' </summary>
    Public Sub MettiInstallatore(anag As Archivi.Elementi.clAnagrafica)

        If anag.Impresa Then
            Me.P01_Imp_via.Text = anag.indirizzo_studio
            Me.P01_Imp_comune.Text = anag.citta_studio
            Me.P01_Imp_cap.Text = anag.cap_studio
            Me.P01_Imp_prov.Text = anag.prov_studio
            Me.P01_Imp_via.Text = anag.indirizzo_studio
        Else
            Me.P01_Imp_via.Text = anag.indirizzo_abitazione
            Me.P01_Imp_comune.Text = anag.citta_abitazione
            Me.P01_Imp_cap.Text = anag.cap_abitazione
            Me.P01_Imp_prov.Text = anag.prov_abitazione
            Me.P01_Imp_via.Text = anag.indirizzo_abitazione
        End If

    End Sub
    ''' <summary>
    ''' A firm gets its VAT number in the tax code box, and a private person gets the fiscal code.
    ''' Setting the name box can trigger the name lookup, which refills the whole block. The lines
    ''' after it then overwrite those boxes with this record's values. Setting the firm box can also
    ''' trigger the firm lookup.
    ''' </summary>
    Public Sub MettiRichiedente(anag As Archivi.Elementi.clAnagrafica)

        If anag.Impresa Then
            Me.P01_Ric_nome.Text = anag.Nome
            Me.P01_Ric_cognome.Text = anag.Cognome
            Me.P01_Ric_via.Text = anag.indirizzo_studio
            Me.P01_Ric_comune.Text = anag.citta_studio
            Me.P01_Ric_cap.Text = anag.cap_studio
            Me.P01_Ric_prov.Text = anag.prov_studio
            Me.P01_Ric_via.Text = anag.indirizzo_studio
            Me.P01_Ric_ditta.Text = anag.RagioneSociale
            Me.P01_Ric_piva.Text = anag.piva
        Else
            Me.P01_Ric_nome.Text = anag.Nome
            Me.P01_Ric_cognome.Text = anag.Cognome
            Me.P01_Ric_via.Text = anag.indirizzo_abitazione
            Me.P01_Ric_comune.Text = anag.citta_abitazione
            Me.P01_Ric_cap.Text = anag.cap_abitazione
            Me.P01_Ric_prov.Text = anag.prov_abitazione
            Me.P01_Ric_via.Text = anag.indirizzo_abitazione
            Me.P01_Ric_ditta.Text = anag.RagioneSociale
            Me.P01_Ric_piva.Text = anag.cf
        End If


    End Sub
    ''' <summary>
    ''' Same as MettiRichiedente for the user block, without firm name, phone or PEC. The tax code
    ''' box is set first, so the name and town lookups that follow do not affect it before it is
    ''' written again in order.
    ''' </summary>
    Public Sub MettiUtente(anag As Archivi.Elementi.clAnagrafica)

        If anag.Impresa Then
            Me.P01_Utente_piva.Text = anag.piva
            Me.P01_Utente_nome.Text = anag.Nome
            Me.P01_Utente_cognome.Text = anag.Cognome
            Me.P01_Utente_via.Text = anag.indirizzo_studio
            Me.P01_Utente_comune.Text = anag.citta_studio
            Me.P01_Utente_cap.Text = anag.cap_studio
            Me.P01_Utente_prov.Text = anag.prov_studio
            Me.P01_Utente_via.Text = anag.indirizzo_studio
        Else
            Me.P01_Utente_piva.Text = anag.cf
            Me.P01_Utente_nome.Text = anag.Nome
            Me.P01_Utente_cognome.Text = anag.Cognome
            Me.P01_Utente_via.Text = anag.indirizzo_abitazione
            Me.P01_Utente_comune.Text = anag.citta_abitazione
            Me.P01_Utente_cap.Text = anag.cap_abitazione
            Me.P01_Utente_prov.Text = anag.prov_abitazione
            Me.P01_Utente_via.Text = anag.indirizzo_abitazione
        End If

    End Sub
    ''' <summary>
    ''' A typed name matched case-insensitively loads the archive record by id and fills every user
    ''' box. The office or home street is joined to the civic number with a space, so "Via Roma" and
    ''' "12" become "Via Roma 12". Town and province come from the record's town object, and the tax
    ''' code box gets the VAT number for a firm or the fiscal code otherwise. Setting the town box
    ''' triggers the town handler, so the province and postcode lines after it decide the final
    ''' values.
    ''' </summary>
    Private Sub P01_Utente_nome_TextChanged(sender As Object, e As EventArgs) Handles P01_Utente_nome.TextChanged
        If dictNomi.ContainsKey(Me.P01_Utente_nome.Text.ToLower) Then
            Dim id As Integer = dictNomi(Me.P01_Utente_nome.Text.ToLower)
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(id, False)

            If anag.Impresa Then
                Me.P01_Utente_nome.Text = anag.Nome
                Me.P01_Utente_cognome.Text = anag.Cognome
                Me.P01_Utente_via.Text = anag.indirizzo_studio & " " & anag.CivicoStudio
                Me.P01_Utente_comune.Text = anag.Comune_Studio.Nome
                Me.P01_Utente_prov.Text = anag.Comune_Studio.Provincia
                Me.P01_Utente_cap.Text = anag.cap_studio
                Me.P01_Utente_piva.Text = anag.piva
            Else
                Me.P01_Utente_nome.Text = anag.Nome
                Me.P01_Utente_cognome.Text = anag.Cognome
                Me.P01_Utente_via.Text = anag.indirizzo_abitazione & " " & anag.CivicoAbitazione
                Me.P01_Utente_comune.Text = anag.Comune_Abitazione.Nome
                Me.P01_Utente_prov.Text = anag.Comune_Abitazione.Provincia
                Me.P01_Utente_cap.Text = anag.cap_abitazione
                Me.P01_Utente_piva.Text = anag.cf
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same fill as the name handler, keyed by surname. Surname matches and name matches lead to
    ''' one shared fill, whichever box the user types in.
    ''' </summary>
    Private Sub P01_Utente_cognome_TextChanged(sender As Object, e As EventArgs) Handles P01_Utente_cognome.TextChanged
        If dictCognomi.ContainsKey(Me.P01_Utente_cognome.Text.ToLower) Then
            Dim id As Integer = dictCognomi(Me.P01_Utente_cognome.Text.ToLower)
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(id, False)

            If anag.Impresa Then
                Me.P01_Utente_nome.Text = anag.Nome
                Me.P01_Utente_cognome.Text = anag.Cognome
                Me.P01_Utente_via.Text = anag.indirizzo_studio & " " & anag.CivicoStudio
                Me.P01_Utente_comune.Text = anag.Comune_Studio.Nome
                Me.P01_Utente_prov.Text = anag.Comune_Studio.Provincia
                Me.P01_Utente_cap.Text = anag.cap_studio
                Me.P01_Utente_piva.Text = anag.piva
            Else
                Me.P01_Utente_nome.Text = anag.Nome
                Me.P01_Utente_cognome.Text = anag.Cognome
                Me.P01_Utente_via.Text = anag.indirizzo_abitazione & " " & anag.CivicoAbitazione
                Me.P01_Utente_comune.Text = anag.Comune_Abitazione.Nome
                Me.P01_Utente_prov.Text = anag.Comune_Abitazione.Provincia
                Me.P01_Utente_cap.Text = anag.cap_abitazione
                Me.P01_Utente_piva.Text = anag.cf
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the requester block the same way as the user name lookup. It also copies the office or
    ''' home phone, the firm name and the email into the PEC box.
    ''' </summary>
    Private Sub P01_Ric_nome_TextChanged(sender As Object, e As EventArgs) Handles P01_Ric_nome.TextChanged
        If dictNomi.ContainsKey(Me.P01_Ric_nome.Text.ToLower) Then
            Dim id As Integer = dictNomi(Me.P01_Ric_nome.Text.ToLower)
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(id, False)

            If anag.Impresa Then
                Me.P01_Ric_nome.Text = anag.Nome
                Me.P01_Ric_cognome.Text = anag.Cognome
                Me.P01_Ric_via.Text = anag.indirizzo_studio & " " & anag.CivicoStudio
                Me.P01_Ric_comune.Text = anag.Comune_Studio.Nome
                Me.P01_Ric_prov.Text = anag.Comune_Studio.Provincia
                Me.P01_Ric_cap.Text = anag.cap_studio
                Me.P01_Ric_tel.Text = anag.tel_studio
                Me.P01_Ric_ditta.Text = anag.RagioneSociale
                Me.P01_Ric_piva.Text = anag.piva
                Me.P01_Ric_pec.Text = anag.email
            Else
                Me.P01_Ric_nome.Text = anag.Nome
                Me.P01_Ric_cognome.Text = anag.Cognome
                Me.P01_Ric_via.Text = anag.indirizzo_abitazione & " " & anag.CivicoAbitazione
                Me.P01_Ric_comune.Text = anag.Comune_Abitazione.Nome
                Me.P01_Ric_prov.Text = anag.Comune_Abitazione.Provincia
                Me.P01_Ric_cap.Text = anag.cap_abitazione
                Me.P01_Ric_tel.Text = anag.tel_abitazione
                Me.P01_Ric_ditta.Text = anag.RagioneSociale
                Me.P01_Ric_piva.Text = anag.cf
                Me.P01_Ric_pec.Text = anag.email
            End If

        End If
    End Sub
    ''' <summary>
    ''' Requester fill driven by the surname dictionary, identical in effect to the requester name
    ''' handler.
    ''' </summary>
    Private Sub P01_Ric_cognome_TextChanged(sender As Object, e As EventArgs) Handles P01_Ric_cognome.TextChanged
        If dictCognomi.ContainsKey(Me.P01_Ric_cognome.Text.ToLower) Then
            Dim id As Integer = dictCognomi(Me.P01_Ric_cognome.Text.ToLower)
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(id, False)

            If anag.Impresa Then
                Me.P01_Ric_nome.Text = anag.Nome
                Me.P01_Ric_cognome.Text = anag.Cognome
                Me.P01_Ric_via.Text = anag.indirizzo_studio & " " & anag.CivicoStudio
                Me.P01_Ric_comune.Text = anag.Comune_Studio.Nome
                Me.P01_Ric_prov.Text = anag.Comune_Studio.Provincia
                Me.P01_Ric_cap.Text = anag.cap_studio
                Me.P01_Ric_tel.Text = anag.tel_studio
                Me.P01_Ric_ditta.Text = anag.RagioneSociale
                Me.P01_Ric_piva.Text = anag.piva
                Me.P01_Ric_pec.Text = anag.email
            Else
                Me.P01_Ric_nome.Text = anag.Nome
                Me.P01_Ric_cognome.Text = anag.Cognome
                Me.P01_Ric_via.Text = anag.indirizzo_abitazione & " " & anag.CivicoAbitazione
                Me.P01_Ric_comune.Text = anag.Comune_Abitazione.Nome
                Me.P01_Ric_prov.Text = anag.Comune_Abitazione.Provincia
                Me.P01_Ric_cap.Text = anag.cap_abitazione
                Me.P01_Ric_tel.Text = anag.tel_abitazione
                Me.P01_Ric_ditta.Text = anag.RagioneSociale
                Me.P01_Ric_piva.Text = anag.cf
                Me.P01_Ric_pec.Text = anag.email
            End If

        End If
    End Sub

    ''' <summary>
    ''' A recognised town, in any letter case, is rewritten as the entry's label, and its province
    ''' and postcode are filled in.
    ''' </summary>
    Private Sub P01_Utente_comune_TextChanged(sender As Object, e As EventArgs) Handles P01_Utente_comune.TextChanged
        If dictComuni.ContainsKey(Me.P01_Utente_comune.Text.ToLower) Then
            Dim c As Anagrafica = dictComuni(Me.P01_Utente_comune.Text.ToLower)
            Me.P01_Utente_comune.Text = c.label
            Me.P01_Utente_prov.Text = c.Nome
            Me.P01_Utente_cap.Text = c.CAP
        End If
    End Sub

    ''' <summary>
    ''' Same town completion for the requester block.
    ''' </summary>
    Private Sub P01_Ric_comune_TextChanged(sender As Object, e As EventArgs) Handles P01_Ric_comune.TextChanged
        If dictComuni.ContainsKey(Me.P01_Ric_comune.Text.ToLower) Then
            Dim c As Anagrafica = dictComuni(Me.P01_Ric_comune.Text.ToLower)
            Me.P01_Ric_comune.Text = c.label
            Me.P01_Ric_prov.Text = c.Nome
            Me.P01_Ric_cap.Text = c.CAP
        End If
    End Sub
    ''' <summary>
    ''' Same town completion for the installation address. Mostra and MettiInstallatore rely on it
    ''' when they set the town.
    ''' </summary>
    Private Sub P01_Imp_comune_TextChanged(sender As Object, e As EventArgs) Handles P01_Imp_comune.TextChanged
        If dictComuni.ContainsKey(Me.P01_Imp_comune.Text.ToLower) Then
            Dim c As Anagrafica = dictComuni(Me.P01_Imp_comune.Text.ToLower)
            Me.P01_Imp_comune.Text = c.label
            Me.P01_Imp_prov.Text = c.Nome
            Me.P01_Imp_cap.Text = c.CAP
        End If
    End Sub

    ''' <summary>
    ''' Turns a recognised town into the INAIL office serving its province. The town box is replaced
    ''' by the office's "sede" value and the address box gets "indirizzo". If the lookup fails or
    ''' returns no row, On Error Resume Next skips the assignments and the boxes keep their text.
    ''' </summary>
    Private Sub P01_Dip_INAIL_comune_TextChanged(sender As Object, e As EventArgs) Handles P01_Dip_INAIL_comune.TextChanged
        On Error Resume Next
        If dictComuni.ContainsKey(Me.P01_Dip_INAIL_comune.Text.ToLower) Then
            Dim r As DataRow = ArchivioGenerale.DAInail.GetInailFromProvincia(Strumenti.Programma.Nome_db, dictComuni(Me.P01_Dip_INAIL_comune.Text.ToLower).Nome)
            Me.P01_Dip_INAIL_comune.Text = CStr(r("sede"))
            Me.P01_Dip_INAIL_indirizzo.Text = CStr(r("indirizzo"))
        End If
    End Sub

    ''' <summary>
    ''' A recognised firm name always fills the requester block from the office fields and the
    ''' office phone, whatever the record's firm flag says.
    ''' </summary>
    Private Sub P01_Ric_ditta_TextChanged(sender As Object, e As EventArgs) Handles P01_Ric_ditta.TextChanged
        If dictImprese.ContainsKey(Me.P01_Ric_ditta.Text.ToLower) Then
            Dim id As Integer = dictImprese(Me.P01_Ric_ditta.Text.ToLower)
            Dim anag As New clAnagrafica
            anag.RetrieveFromDbSqlce(id, False)

            Me.P01_Ric_nome.Text = anag.Nome
            Me.P01_Ric_cognome.Text = anag.Cognome
            Me.P01_Ric_via.Text = anag.indirizzo_studio & " " & anag.CivicoStudio
            Me.P01_Ric_comune.Text = anag.Comune_Studio.Nome
            Me.P01_Ric_prov.Text = anag.Comune_Studio.Provincia
            Me.P01_Ric_cap.Text = anag.cap_studio
            Me.P01_Ric_tel.Text = anag.tel_studio
            Me.P01_Ric_ditta.Text = anag.RagioneSociale
            Me.P01_Ric_piva.Text = anag.piva
            Me.P01_Ric_pec.Text = anag.email
        End If

    End Sub

    ''' <summary>
    ''' Shows the free-text role box only for index 3, "Altro (specificare)". Registra saves its
    ''' text whether it is visible or not.
    ''' </summary>
    Private Sub P01_selTipoRic_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P01_selTipoRic.SelectedIndexChanged
        txtAltraQualità.Visible = Me.P01_selTipoRic.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Saves the user or requester block as a new archive record, but only when the name or the
    ''' surname is not blank after trimming. The address always goes into the home fields. A numeric
    ''' tax code marks the record as a firm, stores it as a VAT number and copies the address into
    ''' the office fields; any other non-empty code is stored as a fiscal code. A failed write shows
    ''' an error and stops; a successful one raises RefreshAnagrafica for the host.
    ''' </summary>
    Private Sub btnPreferito_Click(sender As Object, e As EventArgs) Handles btnSalvaUtente.Click, btnSalvaRichiedente.Click
        On Error Resume Next
        Select Case True
            Case sender Is btnSalvaUtente
                If Me.P01_Utente_nome.Text.Trim <> "" OrElse Me.P01_Utente_cognome.Text.Trim <> "" Then
                    Dim a As New clAnagrafica
                    a.Nome = Me.P01_Utente_nome.Text
                    a.Cognome = Me.P01_Utente_cognome.Text
                    a.indirizzo_abitazione = Me.P01_Utente_via.Text
                    a.citta_abitazione = Me.P01_Utente_comune.Text
                    a.cap_abitazione = Me.P01_Utente_cap.Text
                    a.prov_abitazione = Me.P01_Utente_prov.Text
                    a.indirizzo_abitazione = Me.P01_Utente_via.Text

                    If Me.P01_Utente_piva.Text <> "" Then
                        ' IsNumeric decides the kind of code: digits only, such as "01234567890",
                        ' give a VAT number, while a code containing letters is treated as a
                        ' fiscal code.
                        If IsNumeric(Me.P01_Utente_piva.Text) Then
                            a.Impresa = True
                            a.piva = Me.P01_Utente_piva.Text
                            a.indirizzo_studio = Me.P01_Utente_via.Text
                            a.citta_studio = Me.P01_Utente_comune.Text
                            a.cap_studio = Me.P01_Utente_cap.Text
                            a.prov_studio = Me.P01_Utente_prov.Text
                            a.indirizzo_studio = Me.P01_Utente_via.Text
                        Else
                            a.cf = Me.P01_Utente_piva.Text
                        End If

                    End If

                    If Not a.WriteOnDBSqlce() Then MessageBox.Show("Salvataggio non riuscito.", "Salvataggio anagrafica", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                    RaiseEvent RefreshAnagrafica(Me, New EventArgs)
                End If

            Case sender Is btnSalvaRichiedente
                If Me.P01_Ric_nome.Text.Trim <> "" OrElse Me.P01_Ric_cognome.Text.Trim <> "" Then
                    Dim a As New clAnagrafica
                    a.Nome = Me.P01_Ric_nome.Text
                    a.Cognome = Me.P01_Ric_cognome.Text
                    a.indirizzo_abitazione = Me.P01_Ric_via.Text
                    a.citta_abitazione = Me.P01_Ric_comune.Text
                    a.cap_abitazione = Me.P01_Ric_cap.Text
                    a.prov_abitazione = Me.P01_Ric_prov.Text
                    a.indirizzo_abitazione = Me.P01_Ric_via.Text

                    a.RagioneSociale = Me.P01_Ric_ditta.Text
                    ' The requester is marked as a firm when the firm box is not empty or the
                    ' code is numeric. The user record sets this flag only for a numeric code.
                    a.Impresa = a.RagioneSociale <> ""

                    If Me.P01_Ric_piva.Text <> "" Then
                        If IsNumeric(Me.P01_Ric_piva.Text) Then
                            a.Impresa = True
                            a.piva = Me.P01_Ric_piva.Text
                            a.indirizzo_studio = Me.P01_Ric_via.Text
                            a.citta_studio = Me.P01_Ric_comune.Text
                            a.cap_studio = Me.P01_Ric_cap.Text
                            a.prov_studio = Me.P01_Ric_prov.Text
                            a.indirizzo_studio = Me.P01_Ric_via.Text
                        Else
                            a.cf = Me.P01_Ric_piva.Text
                        End If

                    End If

                    If Not a.WriteOnDBSqlce() Then MessageBox.Show("Salvataggio non riuscito.", "Salvataggio anagrafica", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                    RaiseEvent RefreshAnagrafica(Me, New EventArgs)
                End If

        End Select
    End Sub


    ''' <summary>
    ''' Each dragged tree node carries an archive id in its tag. If the data is missing or the
    ''' late-bound read fails, the assignment is skipped, id stays 0 and the drop is ignored. The
    ''' control that receives the drop decides which block is filled. The installer is filled only
    ''' from its panel, because no installer box is listed here.
    ''' </summary>
    Private Sub PanelUtente_DragDrop(sender As Object, e As DragEventArgs) Handles PanelUtente.DragDrop, P01_Utente_cognome.DragDrop, _
        P01_Utente_nome.DragDrop, PanelInstallatore.DragDrop, PanelRichiedente.DragDrop, P01_Ric_nome.DragDrop, P01_Ric_cognome.DragDrop
        On Error Resume Next
        Dim id As Integer = e.Data.GetData("DevComponents.AdvTree.Node").tag
        If id <= 0 Then Exit Sub
        Dim anag As New clAnagrafica
        anag.RetrieveFromDbSqlce(id, False)

        Select Case True
            Case sender Is Me.PanelUtente, sender Is Me.P01_Utente_nome, sender Is Me.P01_Utente_cognome
                MettiUtente(anag)
            Case sender Is Me.PanelRichiedente, sender Is Me.P01_Ric_nome, sender Is Me.P01_Ric_cognome
                MettiRichiedente(anag)
            Case sender Is Me.PanelInstallatore
                MettiInstallatore(anag)
        End Select

    End Sub

    Private Sub PanelUtente_DragOver(sender As Object, e As DragEventArgs) Handles PanelUtente.DragOver, P01_Utente_cognome.DragOver, _
        P01_Utente_nome.DragOver, PanelInstallatore.DragOver, PanelRichiedente.DragOver, P01_Ric_nome.DragOver, P01_Ric_cognome.DragOver
        ' Any drop effect is allowed while hovering, whatever the data. The payload is checked
        ' only when it is dropped.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub PanelUtente_DragEnter(sender As Object, e As DragEventArgs) Handles PanelUtente.DragEnter, P01_Utente_cognome.DragEnter, _
        P01_Utente_nome.DragEnter, PanelInstallatore.DragEnter, PanelRichiedente.DragEnter, P01_Ric_nome.DragEnter, P01_Ric_cognome.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Both search buttons raise the same event with this form as sender, so the host cannot tell
    ''' which block asked for the archive.
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles btnFindUtente.Click, btnFindRichiedente.Click
        RaiseEvent MostraAnagrafica(Me, e)
    End Sub

End Class
