' Collects the technician's and the client's personal data, lets the user choose which technical
' annexes and extra Word files to include, and then produces one sworn-statement document for the
' chosen report type. The constructor fixes the report type, fills autocomplete lists from the
' anagraphic database and the municipality table, loads the scenarios, and shows only the annex
' options that apply to that type. Mostra fills the fields once the form is on screen. On OK, the
' typed data become clAnagrafica objects, one clStampaAsseverazione method writes the main report
' to a temp file, and AllegatiRelazione builds the checked annexes into a second temp file. Both
' files and the extra files are then merged with Syncfusion DocIO into nomeFileStampato, while
' dictAnagrafiche lets every combo handler map a typed or chosen name back to a stored record.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.PontiTermici

Public Class frmPrestampaAsseverazione
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Maps display names to anagraphic records and is filled by inizializzaAutocomplete: a person
    ''' gets two keys (Titolo_Nome_e_Cognome and surname-title-name) and a company gets one
    ''' (RagioneSociale). The combo handlers and OK_Button_Click look up the typed or chosen text
    ''' here, so a name that is not present is treated as a new, unsaved person.
    ''' </summary>
    Private dictAnagrafiche As New Generic.Dictionary(Of String, clAnagrafica)
    ''' <summary>
    ''' Maps each municipality name to a "Sigla|Comune|cap" string; txtNatoA_KeyDown reads the first
    ''' field of that string to fill the province.
    ''' </summary>
    Private dictComuni As New Generic.Dictionary(Of String, String)
    ''' <summary>
    ''' Together with the next two fields, holds the global project, building and temp folder as
    ''' they were when the constructor ran; GUID_UI and parts of AllegatiRelazione still read
    ''' ClGlobal directly.
    ''' </summary>
    Private p_prog As clProgetto
    Private p_ed As Global.TERMOLOG.Archivi.Edificio.Edificio
    Private p_folderTemp As String
    ''' <summary>
    ''' Output path given by the caller; OK_Button_Click saves the merged document here and then
    ''' checks that the file exists to detect a failed save.
    ''' </summary>
    Public nomeFileStampato As String
    ''' <summary>
    ''' Report type fixed in the constructor; it selects the clStampaAsseverazione method in
    ''' OK_Button_Click and the annex options that abilitaAllegati shows.
    ''' </summary>
    Private cosaStampo As E_COSASTAMPO_ASSEVERAZIONE
    ''' <summary>
    ''' Scenarios loaded by caricaScenari; AllegatiRelazione scans their substitutions to find
    ''' structures that were replaced or demolished.
    ''' </summary>
    Private pScenari As Scenari

    Private ReadOnly Property GUID_UI() As String
        Get
            ' Chooses the dwelling unit whose scenarios are loaded. With exactly one unit, that
            ' unit's GUID is used unless the project is SuperBonus; with any other unit count, the
            ' project's UIBonusFiscali value is returned.
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                If ClGlobal.prog.SuperBonus Then
                    Return ClGlobal.prog.UIBonusFiscali
                Else
                    Return ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If
            Else
                Return ClGlobal.prog.UIBonusFiscali
            End If
        End Get
    End Property

    ''' <summary>
    ''' The steps run in a fixed order: build the main report, append the built annexes, append the
    ''' extra Word files, save, then reopen with TX Text Control to add page numbers. Page numbering
    ''' comes last so it counts the pages of everything merged. Under On Error Resume Next a failing
    ''' step is passed over and the next one still runs, except the final save: if it fails, the
    ''' print stops and the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        Dim statusForm As frmStatus
        statusForm = New frmStatus
        ' The bar's maximum is 2 for the two fixed steps (main report at the first Avanza, final
        ' save at the last), plus one per checked annex and one if any extra files are listed.
        ' This matches one Avanza per step; for example, opaque structures and windows checked
        ' with one extra file gives 2 + 2 + 1 = 5.
        statusForm.Maximum = 2

        If chkStruttureOpache.Checked Then
            statusForm.Maximum += 1
        End If

        If chkSerramenti.Checked Then
            statusForm.Maximum += 1
        End If

        If chkStruttureTerreno.Checked Then
            statusForm.Maximum += 1
        End If

        If chkPontiTermici.Checked Then
            statusForm.Maximum += 1
        End If

        If chkPontiTermiciFEM.Checked Then
            statusForm.Maximum += 1
        End If

        If ListBoxAllegatiAggiuntivi.Items.Count > 0 Then
            statusForm.Maximum += 1
        End If
        statusForm.Show()
        Application.DoEvents()

        'Scrivo le risposte su db
        Dim Studio As clAnagrafica
        Studio = New clAnagrafica
        ' The single name, tax-code, address and phone fields fill both the company and the
        ' personal variants (cf and piva, home and office address, home and office phone). This is
        ' because Mostra_DatiStudio shows only one of each pair, depending on Impresa.
        Studio.Nome = cmbNomeCognome.Text
        Studio.cf = txtCFPI.Text
        Studio.piva = txtCFPI.Text

        Studio.Comune_Nascita.Nome = txtNatoA.Text
        Studio.Comune_Nascita.Provincia = txtProv.Text
        Studio.citta_nascita = txtNatoA.Text
        Studio.data_nascita = dtpDataNascita.Value
        Studio.indirizzo_abitazione = txtResidente.Text
        Studio.indirizzo_studio = txtResidente.Text
        Studio.iscrizionealboprofessionale = txtIscrittoA.Text
        Studio.Niscrizionealboprofessionale = txtNIscrAlbo.Text
        Studio.tel_abitazione = txtTelefono.Text
        Studio.tel_studio = txtTelefono.Text
        Studio.email = txtEmail.Text
        ' The technician record is placed in the shared AnagraficaStudio.Studio and is not written
        ' to the database here, unlike a known client below.
        AnagraficaStudio.Studio = Studio

        Dim cf As New System.Drawing.ImageConverter
        ' The stamp image currently shown in PictureBox1 is converted to bytes and kept with the
        ' technician record.
        Studio.Immagine = HelperImmagini.HelperImmagini.ToByte(Me.PictureBox1.Image)

        Dim AnagraficaCommittente As clAnagrafica
        AnagraficaCommittente = New clAnagrafica
        ' Only a client name that matches a stored record is written back, with the edited tax
        ' code, and linked to the project through IDCommittente. A freely typed name builds a
        ' temporary record that is used only for this print.
        If dictAnagrafiche.ContainsKey(cmbCommittente.Text) Then
            AnagraficaCommittente = dictAnagrafiche(cmbCommittente.Text)
            AnagraficaCommittente.cf = txtCF.Text
            AnagraficaCommittente.WriteOnDBSqlce()

            ClGlobal.prog.IDCommittente = AnagraficaCommittente.ID
        Else
            AnagraficaCommittente.Nome = cmbCommittente.Text
            AnagraficaCommittente.cf = txtCF.Text
        End If

        Dim MYDOC As New WordDocument
        statusForm.Text = "Stampa relazione di asseverazione"
        statusForm.Avanza(1)
        Application.DoEvents()

        ' The main report goes to a fixed temp file and is loaded only if the chosen print method
        ' produced it. Otherwise MYDOC stays empty and the annexes are appended to an empty
        ' document.
        Dim fileLavoro As String = IO.Path.Combine(ClGlobal.folderTemp, "StampaAsseverazione.docx")
        Select Case cosaStampo
            Case E_COSASTAMPO_ASSEVERAZIONE.BACS
                Dim cr As New clStampaAsseverazione
                cr.Stampa_BuildingAutomation(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.CALDAIE_BIOMASSA
                Dim cr As New clStampaAsseverazione
                cr.Stampa_CaldaieBiomassa(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.CALDAIE_CONDENSAZIONE
                Dim cr As New clStampaAsseverazione
                cr.Stampa_CaldaieCondensazione(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.COIBENTAZIONE_STRUTTURE
                Dim cr As New clStampaAsseverazione
                cr.Stampa_CoibentazioneStrutture(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.COLLETTORI_SOLARI
                Dim cr As New clStampaAsseverazione
                cr.Stampa_CollettoriSolari(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.FACCIATE
                Dim cr As New clStampaAsseverazione
                cr.Stampa_BonusFacciate(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.MICROCOGEN
                Dim cr As New clStampaAsseverazione
                cr.Stampa_Microcogenerazione(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.PDC
                Dim cr As New clStampaAsseverazione
                cr.Stampa_PDC(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.SCHERMATURE_MOBILI
                Dim cr As New clStampaAsseverazione
                cr.Stampa_SchermatureMobili(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.SISTEMI_IBRIDI
                Dim cr As New clStampaAsseverazione
                cr.Stampa_SistemiIbridi(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.SOSTITUZIONE_SERRAMENTI
                Dim cr As New clStampaAsseverazione
                cr.Stampa_SostituzioneSerramenti(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI70
                Dim cr As New clStampaAsseverazione
                cr.Stampa_PartiComuni70(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI75
                Dim cr As New clStampaAsseverazione
                cr.Stampa_PartiComuni75(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.FOTOVOLTAICO
                Dim cr As New clStampaAsseverazione
                cr.Stampa_Fotovoltaico(fileLavoro, Studio, AnagraficaCommittente)
            Case E_COSASTAMPO_ASSEVERAZIONE.CONGRUITA
                Dim cr As New clStampaAsseverazione
                ' The congruity report also receives the amount, the selected index of
                ' cmbTipologiaLavori and the method text. The index runs from 0 (BONUS CASA) to 5
                ' (COLONNINE DI RICARICA), in the order inizializzaControlli adds the items.
                cr.Stampa_Congruità(fileLavoro, Studio, AnagraficaCommittente, CSng(Me.txtImportoDaAsseverare.Value), Me.cmbTipologiaLavori.SelectedIndex, Me.txtMetodoCongruità.Text)

        End Select
        If IO.File.Exists(fileLavoro) Then
            GestoreSyncfusion.CaricaFile(MYDOC, fileLavoro)
        End If

        ' AllegatiRelazione builds the annexes into a separate temp file and saves it only if at
        ' least one section ran. The file is appended after the main report and deleted once it
        ' has been merged.
        If Me.QualcheAllegato Then
            Dim fileAllegati As String
            fileAllegati = IO.Path.Combine(Me.p_folderTemp, "allegatiAss.docx")
            AllegatiRelazione(fileAllegati, statusForm)
            If IO.File.Exists(fileAllegati) Then
                GestoreSyncfusion.AccodaFile(MYDOC, fileAllegati, True)
                IO.File.Delete(fileAllegati)
            End If
        End If

        If ListBoxAllegatiAggiuntivi.Items.Count > 0 Then
            statusForm.Avanza(1)
            Application.DoEvents()
            ' Extra Word files are appended in list order, each read from the full path stored in
            ' Tag1; a path that no longer exists is skipped without a message.
            For t As Integer = 0 To ListBoxAllegatiAggiuntivi.Items.Count - 1
                Dim i As listboxCustomItem
                Dim fileIn As String
                i = ListBoxAllegatiAggiuntivi.Items(t)
                fileIn = i.Tag1
                If IO.File.Exists(fileIn) Then
                    GestoreSyncfusion.AccodaFile(MYDOC, fileIn, True)
                End If
            Next
        End If
        GestoreSyncfusion.SalvaFile(MYDOC, Me.nomeFileStampato)
        MYDOC.Close()
        ' SalvaFile raises no error, and nomeFileStampato is a name not yet used, so a missing
        ' file means the save failed.
        If Not IO.File.Exists(Me.nomeFileStampato) Then
            statusForm.Close()
            statusForm.Dispose()
            MsgBox("Impossibile salvare il documento " & Me.nomeFileStampato, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim TXT As New TXTextControl.TextControl
        TXT.CreateControl()
        GestoreTxtControl.CaricaFile(TXT, Me.nomeFileStampato, True)
        GestoreTxtControl.aggiungiNumeroDiPagina(TXT)
        GestoreTxtControl.SalvaFile(TXT, Me.nomeFileStampato)
        TXT.Dispose()

        ' The temp main report is removed only on this success path; the early exit after a failed
        ' save leaves it in the temp folder.
        If IO.File.Exists(fileLavoro) Then IO.File.Delete(fileLavoro)

        statusForm.Avanza(1)
        Application.DoEvents()
        statusForm.Close()
        statusForm.Dispose()

        ' An OK result tells the caller that nomeFileStampato now holds the finished,
        ' page-numbered document.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes the dialog without writing any anagraphic data or files.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmOpzioni_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Field filling runs on Shown rather than in the constructor, so the database reads happen
        ' with the form already on screen.
        Mostra()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The chosen image is only displayed here; OK_Button_Click later converts whatever
        ' PictureBox1 shows into bytes for the technician record.
        On Error Resume Next
        Dim strNomeFileImmagine As String = " "
        Dim objOpenFileImmagine As New OpenFileDialog
        objOpenFileImmagine.Title = "Seleziona l'immagine del timbro"
        objOpenFileImmagine.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
        objOpenFileImmagine.Filter = Strumenti.Programma.FiltroImmagini("File immagine", True)
        If objOpenFileImmagine.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strNomeFileImmagine = objOpenFileImmagine.FileName
            Dim imgImmaginePersonale As Image
            imgImmaginePersonale = Image.FromFile(strNomeFileImmagine)
            PictureBox1.Image = imgImmaginePersonale
            PictureBox1.Update()
        End If
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        ' The rectangle is drawn one pixel inside the width and height so that its right and
        ' bottom edges fall within the control.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        ' A name equal to a single space is taken to mean the technician data are not loaded yet.
        ' In that case a fresh record is created and filled by AnagraficaStudio.CaricaDati before
        ' the fields are shown.
        If AnagraficaStudio.Studio.Titolo_Nome_e_Cognome = " " Then
            AnagraficaStudio.Studio = New clAnagrafica
            AnagraficaStudio.CaricaDati()
        End If

        Mostra_DatiStudio()

        Mostra_DatiCommittente()

    End Sub

    Private Sub Mostra_DatiStudio()
        On Error Resume Next
        Mostra_DatiStudio(AnagraficaStudio.Studio)
    End Sub

    Private Sub Mostra_DatiStudio(ByVal persona As clAnagrafica)
        On Error Resume Next

        txtNatoA.Text = persona.Comune_Nascita.Nome
        txtProv.Text = persona.Comune_Nascita.Provincia
        dtpDataNascita.Value = persona.data_nascita
        txtIscrittoA.Text = persona.iscrizionealboprofessionale
        txtNIscrAlbo.Text = persona.Niscrizionealboprofessionale
        txtEmail.Text = persona.email

        ' For a company, the fields show the company name, VAT number, and office address and
        ' phone. For a person, they show the full title-and-name, tax code, and home address and
        ' phone. In both cases the street address and number are joined with a space.
        If persona.Impresa Then
            cmbNomeCognome.Text = persona.RagioneSociale
            txtCFPI.Text = persona.piva
            txtResidente.Text = persona.indirizzo_studio & " " & persona.CivicoStudio
            txtTelefono.Text = persona.tel_studio
        Else
            cmbNomeCognome.Text = persona.Titolo_Nome_e_Cognome
            txtCFPI.Text = persona.cf
            txtResidente.Text = persona.indirizzo_abitazione & " " & persona.CivicoAbitazione
            txtTelefono.Text = persona.tel_abitazione

        End If

        ' A stored stamp image is decoded and shown; when there are no bytes, a generated logo is
        ' shown instead.
        If Not persona.Immagine Is Nothing AndAlso persona.Immagine.Length > 0 Then
            PictureBox1.Image = Immagini.CaricaImmagine(persona.Immagine)
        Else
            PictureBox1.Image = Immagini.CreaLogo()
        End If

    End Sub

    Private Sub Mostra_DatiCommittente()
        On Error Resume Next
        ' IDCommittente 0 means no client is linked to the project, so the client fields keep
        ' whatever they already hold.
        If ClGlobal.prog.IDCommittente <> 0 Then
            Dim persona As clAnagrafica
            persona = New clAnagrafica()
            persona.RetrieveFromDbSqlce(ClGlobal.prog.IDCommittente, False)
            Mostra_DatiCommittente(persona)
        End If
    End Sub

    Private Sub Mostra_DatiCommittente(ByVal persona As clAnagrafica)
        On Error Resume Next
        ' Uses the same company/person split as the technician: company name with VAT number, or
        ' full name with tax code.
        If persona.Impresa Then
            cmbCommittente.Text = persona.RagioneSociale
            txtCF.Text = persona.piva
        Else
            cmbCommittente.Text = persona.Titolo_Nome_e_Cognome
            txtCF.Text = persona.cf

        End If

    End Sub

    Private Sub inizializzaAutocomplete(Optional nonCaricareComuni As Boolean = False)
        On Error Resume Next
        Dim dataSource As New AutoCompleteStringCollection
        ' The dictionary and both combo lists are cleared first, so this can run again after an
        ' anagraphic edit without creating duplicates.
        dictAnagrafiche.Clear()
        cmbNomeCognome.Items.Clear()
        cmbCommittente.Items.Clear()
        Dim l As New clCollezione_Anagrafica
        l.RetrieveFromDbSqlce(False)
        For Each an As clAnagrafica In l
            If an.RagioneSociale = "" Then
                ' The first record with a given display name wins, and later records with the same
                ' name are skipped entirely. Each person adds two suggestions and two keys: the
                ' full title-and-name, and surname, title and name joined by single spaces. For
                ' example, surname "A", title "T" and name "B" give "A T B", or "A B" with no
                ' title. Only the first form goes into the combo lists.
                If dictAnagrafiche.ContainsKey(an.Titolo_Nome_e_Cognome) Then Continue For
                dataSource.Add(an.Titolo_Nome_e_Cognome)
                dataSource.Add(an.Cognome & IIf(an.titolo <> "", " " & an.titolo & " ", " ") & an.Nome)
                cmbNomeCognome.Items.Add(an.Titolo_Nome_e_Cognome)
                cmbCommittente.Items.Add(an.Titolo_Nome_e_Cognome)
                Dim strkey As String
                strkey = an.Titolo_Nome_e_Cognome
                If Not dictAnagrafiche.ContainsKey(strkey) Then
                    dictAnagrafiche.Add(strkey, an)
                End If
                strkey = (an.Cognome & IIf(an.titolo <> "", " " & an.titolo & " ", " ") & an.Nome)
                If Not dictAnagrafiche.ContainsKey(strkey) Then
                    dictAnagrafiche.Add(strkey, an)
                End If
            Else
                ' Companies are keyed only by RagioneSociale, with the same first-wins rule.
                If dictAnagrafiche.ContainsKey(an.RagioneSociale) Then Continue For
                dataSource.Add(an.RagioneSociale)
                cmbNomeCognome.Items.Add(an.RagioneSociale)
                cmbCommittente.Items.Add(an.RagioneSociale)
                If Not dictAnagrafiche.ContainsKey(an.RagioneSociale) Then
                    dictAnagrafiche.Add(an.RagioneSociale, an)
                End If
            End If
        Next
        ' Both combos share one suggestion collection, so the technician and the client are picked
        ' from the same records.
        cmbNomeCognome.AutoCompleteCustomSource = dataSource
        cmbNomeCognome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        cmbNomeCognome.AutoCompleteSource = AutoCompleteSource.CustomSource

        cmbCommittente.AutoCompleteCustomSource = dataSource
        cmbCommittente.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        cmbCommittente.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' The municipality list is skipped when reloading after an anagraphic edit, because that
        ' edit does not change it.
        If Not nonCaricareComuni Then
            Dim dsComuni As New AutoCompleteStringCollection
            Dim dt As DataTable
            dt = ArchivioGenerale.DAComune.GetListaComuniFast(Strumenti.Programma.Nome_db)
            dictComuni.Clear()
            Dim c As String
            Dim prov As String
            For Each riga As DataRow In dt.Rows
                c = riga.Item("Comune")
                prov = riga.Item("Sigla") & "|" & riga.Item("Comune") & "|" & riga.Item("cap")

                ' A repeated municipality name makes Dictionary.Add raise. Under On Error Resume
                ' Next execution continues with the next statement, so the first entry's string is
                ' kept and the name still goes into the suggestions.
                dictComuni.Add(c, prov)
                dsComuni.Add(c)
            Next

            txtNatoA.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtNatoA.AutoCompleteCustomSource = dsComuni
            txtNatoA.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End If
    End Sub

    Public Sub New(nomeFileStampato As String, cosaStampo As E_COSASTAMPO_ASSEVERAZIONE, Optional ByVal nomeBottone As String = "")
        MyBase.New()
        InitializeComponent()
        ' Order matters here. The combos and dictionary are filled first, inizializzaControlli
        ' adds the congruity items before presettaCombo selects among them, and caricaScenari
        ' needs p_folderTemp, which is set just above.
        Me.inizializzaAutocomplete(False)

        p_prog = ClGlobal.prog
        p_ed = ClGlobal.edificio
        p_folderTemp = ClGlobal.folderTemp

        Me.nomeFileStampato = nomeFileStampato
        Me.cosaStampo = cosaStampo

        inizializzaControlli()
        presettaCombo(nomeBottone)
        caricaScenari()
        abilitaAllegati()

    End Sub

    Private Sub inizializzaControlli()

        ' Only the congruity report fills the work-type combo; for every other type the combo
        ' keeps the items it already has.
        If cosaStampo = E_COSASTAMPO_ASSEVERAZIONE.CONGRUITA Then
            Me.cmbTipologiaLavori.Items.Clear()
            Me.cmbTipologiaLavori.BeginUpdate()
            Me.cmbTipologiaLavori.Items.Add("BONUS CASA")
            Me.cmbTipologiaLavori.Items.Add("ECOBONUS")
            Me.cmbTipologiaLavori.Items.Add("BONUS FACCIATE")
            Me.cmbTipologiaLavori.Items.Add("SISMABONUS")
            Me.cmbTipologiaLavori.Items.Add("IMPIANTI FOTOVOLTAICI")
            Me.cmbTipologiaLavori.Items.Add("COLONNINE DI RICARICA")
            Me.cmbTipologiaLavori.EndUpdate()
            Me.cmbTipologiaLavori.SelectedIndex = 0
        End If

    End Sub

    Private Sub presettaCombo(nomeBottone As String)
        ' Select Case True takes the first case whose test is true. A button name ending in
        ' neither suffix leaves index 0, as set by inizializzaControlli; a name ending in
        ' "FacciateCongruita" selects BONUS FACCIATE.
        Select Case True
            Case nomeBottone.EndsWith("EcobonusCongruita")
                Me.cmbTipologiaLavori.SelectedIndex = 1
            Case nomeBottone.EndsWith("FacciateCongruita")
                Me.cmbTipologiaLavori.SelectedIndex = 2
        End Select
    End Sub

    ''' <summary>
    ''' Members take the values 0 to 14 in declaration order, and each has its own branch in
    ''' OK_Button_Click's dispatch.
    ''' </summary>
    Public Enum E_COSASTAMPO_ASSEVERAZIONE
        FACCIATE
        BACS
        CALDAIE_BIOMASSA
        CALDAIE_CONDENSAZIONE
        COIBENTAZIONE_STRUTTURE
        COLLETTORI_SOLARI
        MICROCOGEN
        PDC
        SCHERMATURE_MOBILI
        SISTEMI_IBRIDI
        SOSTITUZIONE_SERRAMENTI
        PARTI_COMUNI70
        PARTI_COMUNI75
        FOTOVOLTAICO
        CONGRUITA
    End Enum

    Private Sub abilitaAllegati()
        ' Each report type shows only the annex checkboxes that apply to it and unchecks the
        ' hidden ones, so QualcheAllegato and the progress count ignore them. The two PARTI_COMUNI
        ' types show all five boxes and leave their state unchanged.
        Select Case cosaStampo
            Case E_COSASTAMPO_ASSEVERAZIONE.FACCIATE
                chkStruttureOpache.Visible = True
                chkStruttureTerreno.Visible = False
                chkSerramenti.Visible = False
                chkPontiTermici.Visible = True
                chkPontiTermiciFEM.Visible = True
                chkStruttureTerreno.Checked = False
                chkSerramenti.Checked = False
                lblTitoloCapitoli.Visible = True
                panelAllegati.Visible = True
                lblCaratteristiche.Visible = False
                pnlCaratteristiche.Visible = False

            Case E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI70, E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI75
                chkStruttureOpache.Visible = True
                chkStruttureTerreno.Visible = True
                chkSerramenti.Visible = True
                chkPontiTermici.Visible = True
                chkPontiTermiciFEM.Visible = True
                lblTitoloCapitoli.Visible = True
                panelAllegati.Visible = True
                lblCaratteristiche.Visible = False
                pnlCaratteristiche.Visible = False

            Case E_COSASTAMPO_ASSEVERAZIONE.COIBENTAZIONE_STRUTTURE
                chkStruttureOpache.Visible = True
                chkStruttureTerreno.Visible = True
                chkSerramenti.Visible = False
                chkPontiTermici.Visible = True
                chkPontiTermiciFEM.Visible = True
                chkSerramenti.Checked = False
                lblTitoloCapitoli.Visible = True
                panelAllegati.Visible = True
                lblCaratteristiche.Visible = False
                pnlCaratteristiche.Visible = False

            Case E_COSASTAMPO_ASSEVERAZIONE.SCHERMATURE_MOBILI, E_COSASTAMPO_ASSEVERAZIONE.SOSTITUZIONE_SERRAMENTI
                chkStruttureOpache.Visible = False
                chkStruttureTerreno.Visible = False
                chkSerramenti.Visible = True
                chkPontiTermici.Visible = False
                chkPontiTermiciFEM.Visible = False
                chkStruttureOpache.Checked = False
                chkStruttureTerreno.Checked = False
                chkPontiTermici.Checked = False
                chkPontiTermiciFEM.Checked = False
                lblTitoloCapitoli.Visible = True
                panelAllegati.Visible = True
                lblCaratteristiche.Visible = False
                pnlCaratteristiche.Visible = False

            Case E_COSASTAMPO_ASSEVERAZIONE.CONGRUITA
                lblCaratteristiche.Visible = True
                pnlCaratteristiche.Visible = True
                lblTitoloCapitoli.Visible = False
                panelAllegati.Visible = False
                chkStruttureOpache.Visible = False
                chkStruttureTerreno.Visible = False
                chkSerramenti.Visible = False
                chkPontiTermici.Visible = False
                chkPontiTermiciFEM.Visible = False
                chkStruttureOpache.Checked = False
                chkStruttureTerreno.Checked = False
                chkSerramenti.Checked = False
                chkPontiTermici.Checked = False
                chkPontiTermiciFEM.Checked = False
                ' The form grows by the height of the now-visible characteristics row and shrinks
                ' by the hidden annex rows, so the dialog keeps no empty space.
                Me.Height += lblCaratteristiche.Height
                Me.Height += pnlCaratteristiche.Height
                Me.Height -= lblTitoloCapitoli.Height
                Me.Height -= panelAllegati.Height
                TableLayoutPanel2.Refresh()
            Case Else
                chkStruttureOpache.Visible = False
                chkStruttureTerreno.Visible = False
                chkSerramenti.Visible = False
                chkPontiTermici.Visible = False
                chkPontiTermiciFEM.Visible = False
                chkStruttureOpache.Checked = False
                chkStruttureTerreno.Checked = False
                chkSerramenti.Checked = False
                chkPontiTermici.Checked = False
                chkPontiTermiciFEM.Checked = False
                lblTitoloCapitoli.Visible = False
                panelAllegati.Visible = False
                lblCaratteristiche.Visible = False
                pnlCaratteristiche.Visible = False
                ' For types without annexes, only the shrink applies.
                Me.Height -= lblTitoloCapitoli.Height
                Me.Height -= panelAllegati.Height
                TableLayoutPanel2.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves both select buttons, and sender decides whether the chosen record fills
    ''' the technician or the client fields. A non-positive id from the picker, or a failed database
    ''' read, leaves the fields unchanged.
    ''' </summary>
    Private Sub butSelezionaAnag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelezionaAnag.Click, butSelezionaAnag2.Click
        Dim nuovoIDAnagrafica As Integer
        Dim daAggiungere As clAnagrafica = Nothing

        nuovoIDAnagrafica = Anagrafiche.helperPersone.SelezionaAnagrafica(daAggiungere)
        If nuovoIDAnagrafica <= 0 Then Return
        Dim an As New clAnagrafica
        If Not an.RetrieveFromDbSqlce(nuovoIDAnagrafica, False) Then Exit Sub
        If sender Is butSelezionaAnag Then
            Mostra_DatiStudio(an)
        Else
            Mostra_DatiCommittente(an)
        End If

    End Sub

    Private Sub cmbNomeCognome_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbCommittente.KeyDown, cmbNomeCognome.KeyDown
        ' Pressing Enter looks up the typed text, which may be either dictionary key form, and
        ' fills the matching fields; unknown text is left as typed.
        If e.KeyCode = Keys.Enter Then
            If sender Is cmbNomeCognome Then
                If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
                    Dim an As clAnagrafica = dictAnagrafiche.Item(cmbNomeCognome.Text)
                    Mostra_DatiStudio(an)
                End If
            Else
                If dictAnagrafiche.ContainsKey(cmbCommittente.Text) Then
                    Dim an As clAnagrafica = dictAnagrafiche.Item(cmbCommittente.Text)
                    Mostra_DatiCommittente(an)
                End If
            End If
        End If
    End Sub

    Private Sub butModificaAnag_Click(sender As Object, e As EventArgs) Handles butModificaAnag.Click, butModificaAnag2.Click
        On Error Resume Next
        ' The id is read before inizializzaAutocomplete rebuilds the dictionary, and the record is
        ' then read again by that id. This way edits, including a changed name, appear both in the
        ' fields and in the refreshed lists. An empty or unknown name does nothing.
        If sender Is butModificaAnag Then
            If cmbNomeCognome.Text.Trim = "" Then Exit Sub
            If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
                Dim idAnag As Integer = dictAnagrafiche(cmbNomeCognome.Text).ID
                helperPersone.ModificaAnagrafica(idAnag)
                Me.inizializzaAutocomplete(True)
                Dim anag As New clAnagrafica
                anag.RetrieveFromDbSqlce(idAnag, False)
                Mostra_DatiStudio(anag)
            End If
        Else
            If cmbCommittente.Text.Trim = "" Then Exit Sub
            If dictAnagrafiche.ContainsKey(cmbCommittente.Text) Then
                Dim idAnag As Integer = dictAnagrafiche(cmbCommittente.Text).ID
                helperPersone.ModificaAnagrafica(idAnag)
                Me.inizializzaAutocomplete(True)
                Dim anag As New clAnagrafica
                anag.RetrieveFromDbSqlce(idAnag, False)
                Mostra_DatiCommittente(anag)
            End If
        End If
    End Sub

    Private Sub caricaScenari()
        ' The scenarios belong to the unit chosen by GUID_UI and are loaded once, when the dialog
        ' is built.
        pScenari = New Scenari(GUID_UI, p_folderTemp)
        pScenari.Carica(True, "")
    End Sub

    ''' <summary>
    ''' Builds the checked annex sections into one Word document saved at fileLavoro. Each section
    ''' advances statusForm once, deletes earlier files with its prefix from the temp folder, prints
    ''' each qualifying structure to a file through that structure's printer class, and appends the
    ''' file. The document is saved only if at least one section ran, and that is how
    ''' OK_Button_Click knows whether to merge it.
    ''' </summary>
    Private Sub AllegatiRelazione(fileLavoro As String, statusForm As frmStatus)
        On Error Resume Next
        Dim trovato As Boolean
        trovato = False

        ' This call runs before any utilizzata flag on gb_Strutture is read below.
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(p_folderTemp, p_prog)

        Dim i As Integer
        Dim MYDOC As New WordDocument
        Dim fileDoc As String = ""

        If chkStruttureTerreno.Checked Then

            trovato = True
            statusForm.Text = "Stampa allegato strutture su terreno"
            statusForm.Avanza(1)
            Application.DoEvents()

            For Each f As String In IO.Directory.GetFiles(p_folderTemp, "PavimentoSuTerreno_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                IO.File.Delete(f)
            Next

            ' gb_Strutture is indexed from 1 to gb_numStrutture; structures facing the ground
            ' print only when they are marked as used.
            For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
                If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                    If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                        Dim pv As PavimentoPerStampa
                        pv = New PavimentoPerStampa(Me.p_prog.SoloCERTIFICAZIONE, p_prog, CStr(p_prog.IstanzaProprieta.gb_Strutture(i).id), p_folderTemp)
                        pv.Stampa()
                        fileDoc = pv.NomeFileFinale
                        pv = Nothing
                        GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)
                    End If
                End If
            Next
            'ora le demolite/sostituite

        End If
        ' Ids are collected from scenario substitutions so that structures introduced or
        ' demolished by an intervention get an annex even when not marked as used. Each Add is
        ' guarded by Contains, so the lists hold unique ids even though the scenarios are scanned
        ' once per dwelling unit.
        Dim strutture_demolite_FinoSuperBonus As New List(Of Integer)
        Dim strutture_sostituite_FinoSuperBonus As New List(Of Integer)
        Dim serramenti_sostituiti_FinoSuperBonus As New List(Of Integer)

        If (chkStruttureOpache.Checked OrElse chkSerramenti.Checked) AndAlso (ClGlobal.prog.SoloBonusFiscali OrElse ClGlobal.prog.SuperBonus) Then
            For c As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                For Each sc As Scenario In Me.pScenari
                    If sc.HaSostituzioneDiStruttura() Then
                        For d As Integer = 0 To sc.Sostituzioni.Count - 1
                            If sc.Sostituzioni(d).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then

                                ' Window substitutions go into the window list under their
                                ' replacement id. For the other structure types, a positive IdDopo
                                ' is a replacement structure; otherwise the structure counts as
                                ' demolished and its id is stored negated, so an IdDopo of -12 is
                                ' stored as 12.
                                Select Case sc.Sostituzioni(d).TipoStruttura
                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                        If Not serramenti_sostituiti_FinoSuperBonus.Contains(sc.Sostituzioni(d).IdDopo) Then
                                            serramenti_sostituiti_FinoSuperBonus.Add(sc.Sostituzioni(d).IdDopo)
                                        End If

                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                                         Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                        If sc.Sostituzioni(d).IdDopo > 0 Then
                                            If Not strutture_sostituite_FinoSuperBonus.Contains(sc.Sostituzioni(d).IdDopo) Then
                                                strutture_sostituite_FinoSuperBonus.Add(sc.Sostituzioni(d).IdDopo)
                                            End If
                                        Else
                                            ' demolita
                                            If Not strutture_demolite_FinoSuperBonus.Contains(-sc.Sostituzioni(d).IdDopo) Then
                                                strutture_demolite_FinoSuperBonus.Add(-sc.Sostituzioni(d).IdDopo)
                                            End If
                                        End If
                                End Select

                            End If
                        Next
                    End If
                Next

            Next
        End If


        If chkStruttureOpache.Checked Then
            trovato = True
            statusForm.Text = "Stampa allegato strutture opache"
            statusForm.Avanza(1)
            Application.DoEvents()

            ' stampo le precalcolate
            ' cancello le precalcolate nella cartella
            For Each f As String In IO.Directory.GetFiles(p_folderTemp, "Precalcolata_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                IO.File.Delete(f)
            Next

            For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
                If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    ' Precomputed structures print when they are used or when they are listed as
                    ' demolished.
                    If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse strutture_demolite_FinoSuperBonus.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then

                        Dim pr As PrecalcolataPerStampa
                        pr = New PrecalcolataPerStampa(p_prog.SoloCERTIFICAZIONE, p_prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, p_folderTemp)
                        pr.Stampa()
                        fileDoc = pr.NomeFileFinale
                        pr = Nothing
                        GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)
                    End If
                End If
            Next

            'ora le normali
            For Each f As String In IO.Directory.GetFiles(p_folderTemp, "Struttura_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                IO.File.Delete(f)
            Next

            ' If none of stratigraphy, hygrothermal or thermal-inertia printing is enabled,
            ' stratigraphy is switched on in the project so that each opaque annex has content.
            ' The transmittance flag is not part of this test.
            If Not p_prog.L10_stampa_OpacheStratigrafia And
                                        Not p_prog.L10_stampa_OpacheVerificaTermoigrometrica And
                                        Not p_prog.L10_stampa_OpacheVerificaInerziaTermica Then
                p_prog.L10_stampa_OpacheStratigrafia = True
            End If

            For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
                If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    ' Opaque structures print when they are used or listed as replaced, except
                    ' those typed as transparent elements.
                    If p_prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca <> clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then


                        If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse strutture_sostituite_FinoSuperBonus.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then
                            Dim op As OpacaPerStampa
                            op = New OpacaPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, True, True, p_folderTemp)
                            op.boolStampa_Stratigrafia = p_prog.L10_stampa_OpacheStratigrafia
                            op.boolStampa_Struttura_Verifica = p_prog.L10_stampa_OpacheVerificaTrasmittanza
                            op.boolStampa_Struttura_vapore = p_prog.L10_stampa_OpacheVerificaTermoigrometrica
                            op.boolStampa_Struttura_Inerzia = p_prog.L10_stampa_OpacheVerificaInerziaTermica
                            op.Stampa(False)
                            fileDoc = op.NomeFileFinale
                            op = Nothing

                            GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)

                        End If

                    End If
                End If
            Next


        End If

        If chkSerramenti.Checked Then
            trovato = True
            statusForm.Text = "Stampa allegato serramenti"
            statusForm.Avanza(1)
            Application.DoEvents()

            For Each f As String In IO.Directory.GetFiles(p_folderTemp, "Serramento_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                IO.File.Delete(f)
            Next


            For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
                If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    ' Windows print when they are used or listed as replaced, and each is printed
                    ' in its current state.
                    If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata OrElse serramenti_sostituiti_FinoSuperBonus.Contains(p_prog.IstanzaProprieta.gb_Strutture(i).id) Then

                        Dim ce As FinestraPerStampa
                        ce = New FinestraPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, True, p_folderTemp)
                        ce.stampa(Nothing) 'stampo lo stato attuale
                        fileDoc = ce.NomeFileFinale
                        ce = Nothing
                        GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)

                    End If
                End If
            Next


        End If

        ' Thermal bridges are loaded once, ordered by code, and only when either bridge section is
        ' checked; both sections read this collection.
        Dim LPT As New clCollezionePontiTermici

        If chkPontiTermici.Checked OrElse chkPontiTermiciFEM.Checked Then
            LPT.RetrieveFromDB(Strumenti.Programma.Nome_dbRelazioneCorrente(p_folderTemp), clCollezionePontiTermici.E_ORDINA_PONTI.codice_asc, "", False, False, False)
        End If

        If chkPontiTermici.Checked Then
            trovato = True
            statusForm.Text = "Stampa allegato ponti termici"
            statusForm.Avanza(1)
            Application.DoEvents()

            For Each f As String In IO.Directory.GetFiles(p_folderTemp, "PonteTermico_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
                IO.File.Delete(f)
            Next


            For i = 1 To p_prog.IstanzaProprieta.gb_numStrutture
                If p_prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                    If p_prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then

                        ' The collection entry with the same id decides whether the bridge is FEM;
                        ' FEM bridges are left to the combined FEM section below.
                        Dim PTCorrente As PonteTermico = Nothing
                        For t As Integer = 0 To LPT.Count - 1
                            If LPT(t).Id = p_prog.IstanzaProprieta.gb_Strutture(i).id Then
                                PTCorrente = LPT(t)
                                Exit For
                            End If
                        Next
                        If PTCorrente.FEM Then
                            Continue For
                        End If

                        Dim pt As PonteTermicoPerStampa
                        pt = New PonteTermicoPerStampa(p_prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(p_folderTemp), p_prog, p_folderTemp)
                        ' Bridges calculated with the regional abacus method use their own print
                        ' routine.
                        If pt.MetodoCalcolo = PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
                            pt.StampaAbacoRegione()
                        Else
                            pt.Stampa()
                        End If
                        fileDoc = pt.NomeFileFinale
                        pt = Nothing
                        GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)

                    End If
                End If
            Next


        End If

        If chkPontiTermiciFEM.Checked Then
            trovato = True
            statusForm.Text = "Stampa allegato ponti termici FEM"
            statusForm.Avanza(1)
            Application.DoEvents()

            ' All FEM bridges in the collection go into one combined document, and any earlier
            ' copy is deleted before it is written.
            fileDoc = IO.Path.Combine(ClGlobal.folderTemp, "Relazione_ponte_termico complessiva.doc")

            If IO.File.Exists(fileDoc) Then
                IO.File.Delete(fileDoc)
            End If

            Archivi.PontiTermici.PonteTermicoFEM_Stampa.StampaComplessiva(fileDoc, p_prog.L10_stampa_PontiFEMInt, Nothing, Nothing, LPT)

            GestoreSyncfusion.AccodaFile(MYDOC, fileDoc, True)
        End If

        If trovato Then
            GestoreSyncfusion.SalvaFile(MYDOC, fileLavoro)
        End If
        MYDOC.Close()
    End Sub

    Private ReadOnly Property QualcheAllegato() As Boolean
        Get
            ' Checks the same five boxes that AllegatiRelazione handles; abilitaAllegati unchecks
            ' hidden boxes, so they never count here.
            If chkStruttureOpache.Checked Then Return True
            If chkSerramenti.Checked Then Return True
            If chkStruttureTerreno.Checked Then Return True
            If chkPontiTermici.Checked Then Return True
            If chkPontiTermiciFEM.Checked Then Return True
            Return False
        End Get
    End Property

    Private Sub llSelezionaTutto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSelezionaTutto.LinkClicked
        ' Only visible boxes are checked, so Select All cannot add an annex that does not apply to
        ' the report type; Deselect All, below, clears every box.
        If chkStruttureOpache.Visible Then chkStruttureOpache.Checked = True
        If chkSerramenti.Visible Then chkSerramenti.Checked = True
        If chkStruttureTerreno.Visible Then chkStruttureTerreno.Checked = True
        If chkPontiTermici.Visible Then chkPontiTermici.Checked = True
        If chkPontiTermiciFEM.Visible Then chkPontiTermiciFEM.Checked = True
    End Sub

    Private Sub llDeselezionaTutto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llDeselezionaTutto.LinkClicked
        chkStruttureOpache.Checked = False
        chkSerramenti.Checked = False
        chkStruttureTerreno.Checked = False
        chkPontiTermici.Checked = False
        chkPontiTermiciFEM.Checked = False
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim objOpenFileAllegatiAggiuntivi As New OpenFileDialog
        objOpenFileAllegatiAggiuntivi.Title = My.Resources.Resources.Seleziona_il_documento_da_inse
        objOpenFileAllegatiAggiuntivi.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' Several files can be chosen at once. Each list item shows the file name and keeps the
        ' full path in Tag1, which OK_Button_Click reads back.
        objOpenFileAllegatiAggiuntivi.Multiselect = True
        Dim strFiltro As String = ""
        strFiltro = My.Resources.Resources.Documento_compatibile_con_Word1
        objOpenFileAllegatiAggiuntivi.Filter = strFiltro
        If objOpenFileAllegatiAggiuntivi.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each fileScelto As String In objOpenFileAllegatiAggiuntivi.FileNames
                Dim i As New listboxCustomItem
                i.Text = IO.Path.GetFileName(fileScelto)
                i.Tag1 = fileScelto
                ListBoxAllegatiAggiuntivi.Items.Add(i)
            Next
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' Removes only the selected entry from the list; the file on disk is not touched.
        ListBoxAllegatiAggiuntivi.Items.Remove(ListBoxAllegatiAggiuntivi.SelectedItem)

    End Sub

    Private Sub txtNatoA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNatoA.KeyDown
        If e.KeyCode = Keys.Enter Then
            If dictComuni.ContainsKey(txtNatoA.Text) Then
                ' The province is the first field of the "Sigla|Comune|cap" value; a name that is
                ' not in the table leaves the province unchanged.
                txtProv.Text = dictComuni(txtNatoA.Text).Split("|"c)(0)
            End If
        End If
    End Sub

    Private Sub cmbNomeCognome_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNomeCognome.SelectionChangeCommitted, cmbCommittente.SelectionChangeCommitted
        If sender Is cmbNomeCognome Then
            ' SelectedItem is read instead of Text, because during this event the combo's Text may
            ' still hold the previous value.
            Dim testo As String = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedItem.ToString()
            If dictAnagrafiche.ContainsKey(testo) Then
                Dim an As clAnagrafica = dictAnagrafiche.Item(testo)
                Mostra_DatiStudio(an)
            End If
        Else
            Dim testo As String = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedItem.ToString()
            If dictAnagrafiche.ContainsKey(testo) Then
                Dim an As clAnagrafica = dictAnagrafiche.Item(testo)
                Mostra_DatiCommittente(an)
            End If
        End If

    End Sub

End Class
