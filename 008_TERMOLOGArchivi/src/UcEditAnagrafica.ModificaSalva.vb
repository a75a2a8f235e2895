' Runs the load, copy, save, delete, print and thumbnail logic of the anagrafica editing control,
' sharing one clAnagrafica instance in anagrafica between all of them. Modifica, Duplica and
' MostraDatiStudio each create a fresh clAnagrafica, fill it from the SQL CE database and push it
' into the controls through WriteCampiToControllo, with dataListener suspended around that write.
' Salva validates the controls, pulls them back into anagrafica through ReadCampiFromControllo and
' writes it with WriteOnDBSqlce. The _campiIncompleti flag links loading and saving: a load that
' failed partway blocks the next save. mostraMiniatura and impostaMiniatura build the round
' picture shown in pctBoxMini and pctBoxMaxi, either from stored image bytes or from generated
' initials.
Imports System.IO
Imports TERMOLOG.Archivi.Elementi.clAnagrafica
Imports TERMOLOG.Strumenti

Imports TERMOLOG.WordProcessor

Partial Public Class UcEditAnagrafica
    Inherits RensaTra.SearchAndEdit.EditControlBase

    ''' <summary>
    ''' Set to True only by the Catch in WriteCampiToControllo, and reset to False at the start of
    ''' every load and by InitCampiControllo. While True, Salva refuses to write, so controls left
    ''' half filled by a failed load never overwrite the stored record.
    ''' </summary>
    Private _campiIncompleti As Boolean

    ''' <summary>
    ''' Loads the record IDElemento into a new clAnagrafica and shows it. dataListener is suspended
    ''' only while the controls are written, so those programmatic changes are not seen by the
    ''' listener.
    ''' </summary>
    Public Overrides Sub Modifica(IDElemento As Integer)
        Application.DoEvents()
        Me.SuspendLayout()

        MyBase.Modifica(IDElemento)
        anagrafica = New Elementi.clAnagrafica
        anagrafica.RetrieveFromDbSqlce(IDElemento, False)
        dataListener.SospendiListener()
        WriteCampiToControllo()
        dataListener.AttivaListener()

        ' A suggested soggetto, when set, replaces the index that WriteCampiToControllo took from
        ' the record.
        If Not _suggerisciSoggetto = Nothing Then cmbSoggetto.SelectedIndex = CInt(_suggerisciSoggetto)
        ' Index 2 is the third item added by PopolaComboSoggetti. For that soggetto SetImpresa is
        ' not called here.
        If Not cmbSoggetto.SelectedIndex = 2 Then
            SetImpresa(anagrafica.Impresa)
        End If
        ' A record with DatiStudio also asks the toolbar to show the MostraDatiStudio button as
        ' checked. SetIsStudio runs in either case with the record's flag.
        If anagrafica.DatiStudio Then RaiseRichiestaCheckBottoni(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.MostraDatiStudio, True)
        SetIsStudio(anagrafica.DatiStudio)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Shows a copy of record IDElemento. The source is loaded and written into the controls like
    ''' Modifica, then the in-memory ID is cleared and the name fields are prefixed.
    ''' </summary>
    Public Overrides Sub Duplica(IDElemento As Integer)
        MyBase.Duplica(IDElemento)
        anagrafica = New Elementi.clAnagrafica
        anagrafica.RetrieveFromDbSqlce(IDElemento, False)
        dataListener.SospendiListener()
        WriteCampiToControllo()

        ' With ID 0, Salva maps IDElemento to -1 if the write leaves the ID unchanged.
        anagrafica.ID = 0
        If anagrafica.Impresa Then
            Dim nome As String = "Copia di " & anagrafica.RagioneSociale
            ' Remove(199) keeps the first 199 characters. Example: a 195-character RagioneSociale
            ' gives a 204-character name, cut to 199. The prefixed text goes only into the
            ' controls, and Salva later reads it back through ReadCampiFromControllo.
            If nome.Length > 200 Then
                txtRagioneSociale.Text = nome.Remove(199)
            Else
                txtRagioneSociale.Text = nome
            End If
            txtRagioneSociale.Focus()
        Else
            ' A person gets the prefix on both Cognome and Nome, each truncated independently by
            ' the same 200/199 rule.
            Dim nome As String = "Copia di " & anagrafica.Cognome
            If nome.Length > 200 Then
                txtCognome.Text = nome.Remove(199)
            Else
                txtCognome.Text = nome
            End If
            nome = "Copia di " & anagrafica.Nome
            If nome.Length > 200 Then
                txtNome.Text = nome.Remove(199)
            Else
                txtNome.Text = nome
            End If
        End If
        dataListener.AttivaListener()

        SetImpresa(anagrafica.Impresa)
        ' A copy never starts flagged as DatiStudio, whatever the source record held.
        SetIsStudio(False)
    End Sub
    ''' <summary>
    ''' The checks run in a fixed order: incomplete load, required fields plus controllaCampi, then
    ''' CheckValiditaCampi. Only after all pass are the controls read into anagrafica and written.
    ''' Each early Return still passes through the Finally, which restores the cursor.
    ''' </summary>
    Public Overrides Function Salva() As Boolean
        Dim message As String
        mostraPanelCampi()

        Cursor.Current = Cursors.WaitCursor
        Try
            If _campiIncompleti Then
                MsgBox("Alcuni dati dell'anagrafica non sono stati caricati: salvataggio annullato.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If
            If Not RensaTra.HelperUserControl.HelperTextBox.CampiObbligatoriCompilati(Me) OrElse Not controllaCampi(anagrafica.Impresa, message) Then
                ' The text left in message by controllaCampi is appended after the resource text.
                MsgBox(My.Resources.Uno_o_più_campi_obbligatori_no & message, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Return False
            End If
            If Not CheckValiditaCampi() Then Return False
            ReadCampiFromControllo()
            ' This runs after ReadCampiFromControllo, so whatever was read from the studio
            ' controls is overwritten with the abitazione values. The city textbox is also updated
            ' so the screen matches.
            If chkDatiUguali.Checked Then
                anagrafica.indirizzo_studio = anagrafica.indirizzo_abitazione
                anagrafica.CivicoStudio = anagrafica.CivicoAbitazione
                anagrafica.tel_studio = anagrafica.tel_abitazione
                anagrafica.cell_studio = anagrafica.cell_abitazione
                anagrafica.fax_studio = anagrafica.fax_abitazione
                anagrafica.StatoStudio = anagrafica.StatoAbitazione
                anagrafica.citta_studio = anagrafica.citta_abitazione
                txtCitta_Studio.Text = anagrafica.citta_abitazione
                anagrafica.cap_studio = anagrafica.cap_abitazione
                anagrafica.prov_studio = anagrafica.prov_abitazione
            End If

            ' SetAnagraficheNonStudio runs only for a record carrying DatiStudio, and it runs
            ' before this record is written.
            If anagrafica.DatiStudio Then ArchivioGenerale.DAAnagrafica.SetAnagraficheNonStudio(nomeDB)

            anagrafica.WriteOnDBSqlce(nomeDB, False, False)
            ' IIf returns Object, and the result is converted on assignment. An ID still 0 after
            ' the write becomes -1.
            IDElemento = IIf(anagrafica.ID = 0, -1, anagrafica.ID)
            Return MyBase.Salva()
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    Public Overrides Function Elimina() As Boolean
        mostraPanelCampi()

        Cursor.Current = Cursors.WaitCursor
        Try
            ' When Delete returns False, the base Elimina is not called and False is returned.
            If Not ArchivioGenerale.DAAnagrafica.Delete(nomeDB, anagrafica.ID) Then Return False
            Return MyBase.Elimina
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' With daRicerca, RetrieveFromDbSqlce(0, True) loads the record to show. When it returns
    ''' False, the controls are reset to blank defaults and the suggested impresa layout is used
    ''' instead. Both branches end in studio mode. Without daRicerca, the current record's flag is
    ''' toggled and Modificato is set, so the change must be saved.
    ''' </summary>
    Public Overrides Sub MostraDatiStudio(daRicerca As Boolean)
        If daRicerca Then
            anagrafica = New Elementi.clAnagrafica
            If anagrafica.RetrieveFromDbSqlce(0, True) Then
                dataListener.SospendiListener()
                WriteCampiToControllo()
                dataListener.AttivaListener()
                SetImpresa(anagrafica.Impresa)
                SetIsStudio(True)
            Else
                dataListener.SospendiListener()
                InitCampiControllo()
                dataListener.AttivaListener()
                SetImpresa(_suggerisciImpresa)
                SetIsStudio(True)
            End If
        Else
            SetIsStudio(Not anagrafica.DatiStudio)
            MyBase.Modificato = True
        End If
    End Sub
    Public Overrides Sub Chiama()
        ChiamaSkype(txtSkype.Text)
    End Sub
    Public Overrides Sub InviaMail()
        InviaEMail(txtEMail.Text)
    End Sub
    ''' <summary>
    ''' Printing uses the stored record (anagrafica.ID), so unsaved edits make the user choose.
    ''' Answering No, or a failed Salva, cancels the print.
    ''' </summary>
    Public Overrides Sub Stampa()

        If Modificato Then

            If MsgBox(My.Resources.E_necessario_salvare_prima_di_, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then

                If Not Salva() Then
                    Return
                End If
            Else : Return
            End If

        End If


        ' Stampa is expected to produce NomeFileFinale. A missing file is reported to the user,
        ' while exceptions are only logged.
        With New Elementi.AnagraficaPerStampa(anagrafica.ID)

            Try

                .Stampa()

                If File.Exists(.NomeFileFinale) Then

                    ' Process.Start hands the file to the shell's associated application.
                    ' Otherwise the built-in frmMain opens it as a modal dialog and is disposed
                    ' when it closes.
                    If TERMOLOG.Strumenti.Programma.UsaWpSistema_WORD Then
                        Process.Start(.NomeFileFinale)
                    Else

                        Using wp As New Bralerex.WordProcessor.frmMain
                            wp.Nome = .NomeFileFinale
                            wp.ShowDialog()
                        End Using

                    End If
                Else
                    MsgBox(My.Resources.Non_sono_riuscito_a_stampare_l, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        End With

    End Sub


    ''' <summary>
    ''' The comparison uses the current culture and ignores case. If it throws, On Error Resume Next
    ''' skips the Return, and the function falls through with its default False.
    ''' </summary>
    Private Function IsItaliaAbitazione() As Boolean

        On Error Resume Next

        Return String.Equals(txtStato_Abitazione.Text, My.Resources.italia, StringComparison.CurrentCultureIgnoreCase)

    End Function
    Private Function IsItaliaStudio() As Boolean

        On Error Resume Next

        Return String.Equals(txtStato_Studio.Text, My.Resources.italia, StringComparison.CurrentCultureIgnoreCase)

    End Function

    ''' <summary>
    ''' The item order is the index mapping used elsewhere. WriteCampiToControllo assigns
    ''' anagrafica.Soggetto as SelectedIndex, PopolaComboRuoli compares the index with
    ''' E_TIPO_SOGGETTO.Certificatore, and Modifica tests index 2. Reordering these items changes
    ''' the meaning of stored values. Errors are silently skipped.
    ''' </summary>
    Private Sub PopolaComboSoggetti()

        On Error Resume Next


        cmbSoggetto.Items.Clear()
        cmbSoggetto.BeginUpdate()
        cmbSoggetto.Items.Add(My.Resources.Anagrafica_generica)
        cmbSoggetto.Items.Add(My.Resources.Proprietario)
        cmbSoggetto.Items.Add(My.Resources.Certificatore_energetico)
        cmbSoggetto.Items.Add(My.Resources.Progettista)
        cmbSoggetto.Items.Add(My.Resources.Direttore_dei_lavori)
        cmbSoggetto.Items.Add(My.Resources.Impresa_esecutrice)
        cmbSoggetto.Items.Add(My.Resources.Amministratore_di_condominio)
        cmbSoggetto.Items.Add(My.Resources.Responsabile_Terzo_responsabile)
        cmbSoggetto.Items.Add(My.Resources.Produttore)

        cmbSoggetto.EndUpdate()

        cmbSoggetto.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' The role list depends on the soggetto selected when this runs: three entries for the
    ''' Certificatore index, two otherwise. The record's Ruolo index 2 therefore exists only in the
    ''' three-item list. In WriteCampiToControllo an out-of-range index lands in its Catch.
    ''' </summary>
    Private Sub PopolaComboRuoli()
        On Error Resume Next


        cmbRuolo.Items.Clear()
        cmbRuolo.BeginUpdate()

        If cmbSoggetto.SelectedIndex = Elementi.clAnagrafica.E_TIPO_SOGGETTO.Certificatore Then
            cmbRuolo.Items.Add(My.Resources.TecnicoSyn)
            cmbRuolo.Items.Add(My.Resources.Organismo_Societa)
            cmbRuolo.Items.Add(My.Resources.Enteorganismopubblico)
        Else
            cmbRuolo.Items.Add(My.Resources.Persona_fisica)
            cmbRuolo.Items.Add(My.Resources.Societa)

        End If

        cmbRuolo.EndUpdate()

        cmbRuolo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' DataSource is cleared first because WinForms does not allow Items to be modified while a
    ''' DataSource is bound. WriteCampiToControllo selects by anagrafica.IDtitolo against the
    ''' IDAppellativo column.
    ''' </summary>
    Private Sub PopolaComboAppellativi()

        cmbAppellativo.DataSource = Nothing
        cmbAppellativo.Items.Clear()

        Dim dt As DataTable = ArchivioGenerale.DAAnagrafica.GetAppellativi(nomeDB)
        cmbAppellativo.DataSource = dt
        cmbAppellativo.ValueMember = "IDAppellativo"
        cmbAppellativo.DisplayMember = "Appellativo"
        cmbAppellativo.WatermarkText = "Appellativo"

    End Sub
    ''' <summary>
    ''' Same rebinding pattern as the appellativi. anagrafica.TitoloStudio is matched against
    ''' IDTitolo.
    ''' </summary>
    Private Sub PopolaComboTitoli()

        cmbTitoloStudio.DataSource = Nothing
        cmbTitoloStudio.Items.Clear()

        Dim dt As DataTable = ArchivioGenerale.DAAnagrafica.GetTitoliStudio(nomeDB)
        cmbTitoloStudio.DataSource = dt
        cmbTitoloStudio.ValueMember = "IDTitolo"
        cmbTitoloStudio.DisplayMember = "Titolo"
        cmbTitoloStudio.WatermarkText = "Titolo di studio"

        cmbTitoloStudio.DropDownWidth = 650
    End Sub
    ''' <summary>
    ''' anagrafica.IDAlboProfessionale is matched against the IDAlbo column of this table.
    ''' </summary>
    Private Sub PopolaComboAlbi()

        cmbAlboProfessionale.DataSource = Nothing
        cmbAlboProfessionale.Items.Clear()

        Dim dt As DataTable = ArchivioGenerale.DAAnagrafica.GetAlbiProfessionali(nomeDB)
        cmbAlboProfessionale.DataSource = dt
        cmbAlboProfessionale.ValueMember = "IDAlbo"
        cmbAlboProfessionale.DisplayMember = "Albo"
        cmbAlboProfessionale.WatermarkText = "Albo professionale"

    End Sub
    ''' <summary>
    ''' Same columns as the professional registers. The table here comes from GetAlbiCertificatori.
    ''' </summary>
    Private Sub PopolaComboCert()

        cmbAlboCertificatori.DataSource = Nothing
        cmbAlboCertificatori.Items.Clear()

        Dim dt As DataTable = ArchivioGenerale.DAAnagrafica.GetAlbiCertificatori(nomeDB)
        cmbAlboCertificatori.DataSource = dt
        cmbAlboCertificatori.ValueMember = "IDAlbo"
        cmbAlboCertificatori.DisplayMember = "Albo"
        cmbAlboCertificatori.WatermarkText = "Albo certificatori"

    End Sub
    ''' <summary>
    ''' Unlike the other lists, this one is filled item by item rather than bound. Rows whose
    ''' converted path is empty are skipped.
    ''' </summary>
    Private Sub PopolaComboPercorsi()

        txtPercorso.DataSource = Nothing
        txtPercorso.Items.Clear()

        Dim dt As DataTable = ArchivioGenerale.DAAnagrafica.GetPercorsi(nomeDB)
        Dim sPercorso As String = ""

        For Each dr As DataRow In dt.Rows

            'assegna alla variabile un percorso scomponibile (separa gli elementi con una virgola)
            sPercorso = ScomponiPercorso(dr("Percorso"))
            If Not String.IsNullOrEmpty(sPercorso) Then txtPercorso.Items.Add(sPercorso)
        Next

    End Sub

    Private Sub PopolaStati()
        Strumenti.Programma.AutoComplete_StatiMondo(txtStato_Abitazione)
        Strumenti.Programma.AutoComplete_StatiMondo(txtStato_Studio)
    End Sub

    ''' <summary>
    ''' Resets every field to new-record defaults: empty texts, no lookups (-1), today's date,
    ''' Italian birth place, state "Italia" for both addresses, and shared studio/abitazione data.
    ''' Clearing _campiIncompleti allows the next save.
    ''' </summary>
    Private Sub InitCampiControllo()

        _campiIncompleti = False
        txtRagioneSociale.Text = ""
        txtCognome.Text = ""
        txtNome.Text = ""
        cmbAppellativo.SelectedValue = -1
        cmbTitoloStudio.SelectedValue = -1
        txtCodiceFiscale.Text = ""
        txtPIVA.Text = ""
        lookupNascita.ID = -1
        txtCitta_Nascita.Text = ""
        chkIT.Checked = True
        DateNascita.Value = Date.Today
        txtCCIAA.Text = ""
        cmbAlboProfessionale.SelectedValue = -1
        txtNrProfessionale.Text = ""
        cmbAlboCertificatori.SelectedValue = -1
        txtNrCertificatori.Text = ""
        txtEMail.Text = ""
        txtSito.Text = ""
        txtSkype.Text = ""
        txtIndirizzo_Studio.Text = ""
        txtCivicoStudio.Text = ""
        txtCitta_Studio.Text = ""
        SetCittaStudio(-1)
        txtTel_Studio.Text = ""
        txtCell_Studio.Text = ""
        txtFax_Studio.Text = ""
        SetStatoStudio("Italia")
        txtIndirizzo_Abitazione.Text = ""
        txtCivicoAbitazione.Text = ""
        txtCitta_Abitazione.Text = ""
        SetCittaAbitazione(-1)
        txtTel_Abitazione.Text = ""
        txtCell_Abitazione.Text = ""
        txtFax_Abitazione.Text = ""
        SetStatoAbitazione("Italia")
        txtNote.Text = ""
        txtPercorso.Text = ""
        chkNascondi.Checked = False
        pictureBox.Immagine = Nothing
        pctBoxMaxi.Image = Nothing
        pctBoxMini.Image = Nothing

        chkDatiUguali.Checked = True

    End Sub
    ''' <summary>
    ''' All assignments sit in one Try. The first exception stops the remaining ones, which keep
    ''' their previous values, sets _campiIncompleti and warns the user.
    ''' </summary>
    Private Sub WriteCampiToControllo()
        _campiIncompleti = False
        Try
            txtRagioneSociale.Text = anagrafica.RagioneSociale
            txtCognome.Text = anagrafica.Cognome
            txtNome.Text = anagrafica.Nome
            cmbAppellativo.SelectedValue = anagrafica.IDtitolo
            cmbTitoloStudio.SelectedValue = anagrafica.TitoloStudio
            txtCodiceFiscale.Text = anagrafica.cf
            txtPIVA.Text = anagrafica.piva
            ' A positive Comune_Nascita ID means an Italian comune chosen through lookupNascita.
            ' Any other value shows the free-text citta_nascita with chkIT cleared.
            If anagrafica.Comune_Nascita.ID > 0 Then
                chkIT.Checked = True
                lookupNascita.ID = anagrafica.Comune_Nascita.ID
                txtCitta_Nascita.Text = ""
            Else
                chkIT.Checked = False
                lookupNascita.ID = -1
                txtCitta_Nascita.Text = anagrafica.citta_nascita
            End If
            DateNascita.Value = anagrafica.data_nascita
            txtCCIAA.Text = anagrafica.IscrizioneCCIAA
            cmbAlboProfessionale.SelectedValue = anagrafica.IDAlboProfessionale
            txtNrProfessionale.Text = anagrafica.Niscrizionealboprofessionale
            cmbAlboCertificatori.SelectedValue = anagrafica.IDAlboCertificatori
            txtNrCertificatori.Text = anagrafica.Niscrizionealbocertificatori
            txtEMail.Text = anagrafica.email
            txtSito.Text = anagrafica.Sito
            txtSkype.Text = anagrafica.skype
            txtIndirizzo_Studio.Text = anagrafica.indirizzo_studio
            txtCivicoStudio.Text = anagrafica.CivicoStudio
            txtTel_Studio.Text = anagrafica.tel_studio
            txtCell_Studio.Text = anagrafica.cell_studio
            txtFax_Studio.Text = anagrafica.fax_studio
            SetStatoStudio(anagrafica.StatoStudio)
            ' The check reads txtStato_Studio after SetStatoStudio has run. For Italy the comune
            ' lookup is used and the free-text city is emptied. Otherwise the lookup is cleared
            ' and the city text is shown. The CAP is shown in both cases.
            If IsItaliaStudio() Then
                SetCittaStudio(anagrafica.Comune_Studio.ID)
                txtCitta_Studio.Text = ""
                txtCAP_Studio.Text = anagrafica.cap_studio
            Else
                SetCittaStudio(-1)
                txtCitta_Studio.Text = anagrafica.citta_studio
                txtCAP_Studio.Text = anagrafica.cap_studio
            End If
            txtIndirizzo_Abitazione.Text = anagrafica.indirizzo_abitazione
            txtCivicoAbitazione.Text = anagrafica.CivicoAbitazione
            txtTel_Abitazione.Text = anagrafica.tel_abitazione
            txtCell_Abitazione.Text = anagrafica.cell_abitazione
            txtFax_Abitazione.Text = anagrafica.fax_abitazione
            SetStatoAbitazione(anagrafica.StatoAbitazione)
            ' Same Italy versus free-text rule as the studio address.
            If IsItaliaAbitazione() Then
                SetCittaAbitazione(anagrafica.Comune_Abitazione.ID)
                txtCitta_Abitazione.Text = ""
                txtCAP_Abitazione.Text = anagrafica.cap_abitazione
            Else
                SetCittaAbitazione(-1)
                txtCitta_Abitazione.Text = anagrafica.citta_abitazione
                txtCAP_Abitazione.Text = anagrafica.cap_abitazione
            End If
            chkNascondi.Checked = anagrafica.Obsoleto
            txtNote.Text = anagrafica.Note
            pictureBox.ByteImmagine = anagrafica.Immagine

            mostraMiniatura(anagrafica.Immagine)

            txtPercorso.Text = ScomponiPercorso(anagrafica.Percorso)
            ' Soggetto and Ruolo are applied as combo indexes, so they must fall within the items
            ' present at this point.
            cmbSoggetto.SelectedIndex = anagrafica.Soggetto
            cmbRuolo.SelectedIndex = anagrafica.Ruolo
            chkDatiUguali.Checked = anagrafica.DatiUguali
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            _campiIncompleti = True
            MsgBox("Alcuni dati dell'anagrafica non sono stati caricati.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)

        End Try
    End Sub

    ''' <summary>
    ''' Without image bytes, a 250x250 square of one random colour is made, so the colour changes on
    ''' every call. It is clipped to a circle and overlaid with white initials. With bytes, the
    ''' photo is decoded and drawn from the top-left corner into a square whose side is the photo's
    ''' height, then clipped to a circle. Example: a 400x300 photo gives a 300x300 circle showing
    ''' its left 300 columns.
    ''' </summary>
    Private Sub mostraMiniatura(imgbyte() As Byte)
        If IsNothing(imgbyte) Then
            'genera miniatura default
            Dim rnd As New Random
            Dim img As New Bitmap(250, 250)
            Using g As Graphics = Graphics.FromImage(img)
                Dim c As Color = Color.FromArgb(rnd.Next(0, 256), rnd.Next(0, 256), rnd.Next(0, 256))
                Using b As New SolidBrush(c)
                    g.FillRectangle(b, 0, 0, img.Width, img.Height)
                End Using
            End Using
            Dim imgh As New Bitmap(img.Height, img.Height)
            Using g As Graphics = Graphics.FromImage(imgh)
                Dim gr As New System.Drawing.Drawing2D.GraphicsPath
                gr.AddEllipse(0, 0, imgh.Width, imgh.Height)

                Dim r As New Region(gr)
                g.Clip = r
                r.Dispose()
                gr.Dispose()
                g.DrawImage(img, Point.Empty)

                'aggiunta iniziali
                Dim f As New Font(Me.Font.FontFamily, 45)
                Dim s As String
                ' Initials are the first letter of Nome and a space, then the first letter of
                ' Cognome. Example: "Mario" and "Rossi" give "M R".
                If anagrafica.Nome <> "" Then s = s & anagrafica.Nome.Substring(0, 1) & " "
                If anagrafica.Cognome <> "" Then s = s & anagrafica.Cognome.Substring(0, 1)
                Dim datastringWidth As Integer = TextRenderer.MeasureText(s, f).Width
                ' Horizontal start is 125 minus half the measured text width, plus 5. Vertically
                ' the text is centred on the font height.
                g.DrawString(s, f, Brushes.White, CSng(img.Height / 2 - datastringWidth / 2 + 5), CSng(img.Height / 2 - f.Height / 2))
                f.Dispose()

            End Using
            img.Dispose()
            impostaMiniatura(imgh)
        Else
            'mostra foto utente
            Dim mstream As New System.IO.MemoryStream(imgbyte)
            Dim img As Image = Image.FromStream(mstream)
            Dim imgh As New Bitmap(img.Height, img.Height)
            Using g As Graphics = Graphics.FromImage(imgh)
                Dim gr As New System.Drawing.Drawing2D.GraphicsPath
                gr.AddEllipse(0, 0, imgh.Width, imgh.Height)

                Dim r As New Region(gr)
                g.Clip = r
                r.Dispose()
                gr.Dispose()
                g.DrawImage(img, Point.Empty)


            End Using
            img.Dispose()
            mstream.Dispose()
            impostaMiniatura(imgh)

        End If


    End Sub

    ''' <summary>
    ''' The same bitmap goes into both boxes. The images they held before are disposed after the
    ''' swap. The second Dispose is skipped when both boxes shared one instance, as this method
    ''' leaves them, so no image is disposed twice.
    ''' </summary>
    Private Sub impostaMiniatura(imgh As Image)
        Dim vecchiaMini As Image = pctBoxMini.Image
        Dim vecchiaMaxi As Image = pctBoxMaxi.Image
        pctBoxMini.Image = imgh
        pctBoxMaxi.Image = imgh
        If vecchiaMini IsNot Nothing Then vecchiaMini.Dispose()
        If vecchiaMaxi IsNot Nothing AndAlso vecchiaMaxi IsNot vecchiaMini Then vecchiaMaxi.Dispose()
    End Sub

End Class
