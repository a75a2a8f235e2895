' Runs a dialog that picks which sections to print for one kind of print and sets the header data
' and stamp image shown on the printout. The constructor takes the print kind, shows the matching
' checkbox panel, loads its ticks from a pipe-separated string on ilCondo, and fills the name
' autocomplete from the registry records. When the form is shown, Mostra fills the header fields
' from AnagraficaStudio.Studio. Choosing a name by typing, by the select button or by the modify
' button reloads the fields from the database. OK writes the ticks back through Registra, replaces
' AnagraficaStudio.Studio with a record built from the fields, and closes with DialogResult.OK.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class frmPreStampa

    ''' <summary>
    ''' Print kind chosen by the caller. It decides which panel is visible and which string on
    ''' ilCondo is read and written; BOLLETTA shows no options at all.
    ''' </summary>
    Public Enum E_STAMPA
        PREVENTIVO
        CONSUNTIVO
        COMPUTO
        BOLLETTA
    End Enum


    ''' <summary>
    ''' Set once in the constructor and read by Lista and Registra, so those two always work on the
    ''' panel that is visible.
    ''' </summary>
    Private pCosa As E_STAMPA

    ''' <summary>
    ''' Returns the ticks in the same order as the fields of the pipe string, so position i here
    ''' matches field i there. PREVENTIVO and CONSUNTIVO give five values, COMPUTO three, and
    ''' BOLLETTA an empty list, so callers must check Count before indexing.
    ''' </summary>
    ReadOnly Property Lista() As List(Of Boolean)
        Get
            Dim L As New List(Of Boolean)
            Select Case pCosa
                Case E_STAMPA.PREVENTIVO
                    L.Add(chkPrev_Cop.Checked)
                    L.Add(chkPrev_Condo.Checked)
                    L.Add(chkPrev_Rad.Checked)
                    L.Add(chkPrev_Mille.Checked)
                    L.Add(chkPrev_Spese.Checked)

                Case E_STAMPA.CONSUNTIVO
                    L.Add(chkCons_Cop.Checked)
                    L.Add(chkCons_Condo.Checked)
                    L.Add(chkCons_Rad.Checked)
                    L.Add(chkCons_Mille.Checked)
                    L.Add(chkCons_Spese.Checked)

                Case E_STAMPA.COMPUTO
                    L.Add(chkCond_Cop.Checked)
                    L.Add(chkCond_Condo.Checked)
                    L.Add(chkCond_Computo.Checked)

            End Select
            Return L
        End Get
    End Property

    ''' <summary>
    ''' The flags are saved before the header record is rebuilt. Only Nome gets the combo text, so a
    ''' full "title name surname" string lands in Nome. The address box still holds the street and
    ''' civic number joined by Mostra_DatiStudio, so both are saved together in indirizzo_studio.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'di fatto qui salvo le impostazioni e avviso chi mi chiama che li puo recuperare

        Registra()

        anagraficaSelezionata = New clAnagrafica
        anagraficaSelezionata.Nome = cmbNomeCognome.Text
        anagraficaSelezionata.indirizzo_studio = txtIndirizzo.Text
        anagraficaSelezionata.Comune_Studio.Nome = txtComune.Text
        anagraficaSelezionata.Comune_Studio.Provincia = txtProvincia.Text
        anagraficaSelezionata.cap_studio = txtCAP.Text
        anagraficaSelezionata.tel_studio = txtTelefono.Text
        anagraficaSelezionata.email = txtEmail.Text

        ' The new record replaces the shared studio object, so every later reader of
        ' AnagraficaStudio.Studio sees the edited header.
        TERMOLOG.Archivi.AnagraficaStudio.Studio = anagraficaSelezionata
        Dim ic As New System.Drawing.ImageConverter 'serve per salvare immagine in un byte()
        TERMOLOG.Archivi.AnagraficaStudio.Studio.Immagine = CType(ic.ConvertTo(PictureBox1.Image, GetType(Byte())), Byte())

        ' Setting DialogResult lets the caller of ShowDialog tell OK from Cancel before it reads
        ' Lista or the shared data.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click


        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Loading on Shown rather than in the constructor means the studio data is fetched only when
    ''' the dialog is actually displayed.
    ''' </summary>
    Private Sub frmOpzioni_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Mostra()

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' The width and height are reduced by 1 because DrawRectangle includes the right and
        ' bottom edge pixels, which would otherwise fall outside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.Panel1.Width - 1, Me.Panel1.Height - 1)

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Any failure, such as a file that is not an image, silently leaves the current picture in
        ' place.
        On Error Resume Next
        Dim NomeImmagine As String = " "
        Dim dlgFile As OpenFileDialog = New OpenFileDialog()
        dlgFile.Title = "Seleziona l'immagine del timbro"
        dlgFile.InitialDirectory = Global.My.Computer.FileSystem.SpecialDirectories.MyPictures
        dlgFile.Filter = Programma.FiltroImmagini("File immagine", True)
        If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            NomeImmagine = dlgFile.FileName
            Dim img As Image = Nothing
            ' Image.FromFile keeps the file locked until the image is disposed; copying it into a
            ' new Bitmap and disposing the original frees the file at once.
            Dim tmp As Image = Image.FromFile(NomeImmagine)
            If tmp IsNot Nothing Then
                img = New Bitmap(tmp)
                tmp.Dispose()
            End If
            If img IsNot Nothing Then
                ' The old image is disposed only after the PictureBox points at the new one, so
                ' the control never paints a disposed image.
                Dim vecchia As Image = PictureBox1.Image
                PictureBox1.Image = img
                PictureBox1.Update()
                If vecchia IsNot Nothing Then vecchia.Dispose()
            End If
        End If
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.PictureBox1.Width - 1, Me.PictureBox1.Height - 1)
    End Sub

    ''' <summary>
    ''' A name equal to a single space is taken to mean the studio data has not been loaded yet, so
    ''' a fresh record is created and filled by CaricaDati. Errors are ignored, so the fields then
    ''' show whatever is loaded.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        If AnagraficaStudio.Studio.Titolo_Nome_e_Cognome = " " Then
            AnagraficaStudio.Studio = New clAnagrafica
            AnagraficaStudio.CaricaDati()

        End If
        Mostra_DatiStudio()

    End Sub

    Private Sub Mostra_DatiStudio()
        ' With no surname, the plain Nome is shown instead of the composed title, name and
        ' surname.
        If AnagraficaStudio.Studio.Cognome = "" Then
            cmbNomeCognome.Text = AnagraficaStudio.Studio.Nome
        Else
            cmbNomeCognome.Text = AnagraficaStudio.Studio.Titolo_Nome_e_Cognome
        End If
        txtIndirizzo.Text = AnagraficaStudio.Studio.indirizzo_studio + " " + AnagraficaStudio.Studio.CivicoStudio
        txtComune.Text = AnagraficaStudio.Studio.Comune_Studio.Nome
        txtProvincia.Text = AnagraficaStudio.Studio.Comune_Studio.Provincia
        txtCAP.Text = AnagraficaStudio.Studio.cap_studio
        txtTelefono.Text = AnagraficaStudio.Studio.tel_studio
        txtEmail.Text = AnagraficaStudio.Studio.email

        ' CenterImage draws the stamp at its own size without scaling, so a large image is cropped
        ' at the edges.
        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        If AnagraficaStudio.Studio.Immagine IsNot Nothing Then
            PictureBox1.Image = Immagini.CaricaImmagine(AnagraficaStudio.Studio.Immagine)
        Else
            PictureBox1.Image = Immagini.CreaLogo()
        End If

    End Sub


    ''' <summary>
    ''' Encodes each tick as "1" or "0" joined by "|". For example, PREVENTIVO with only the first
    ''' and third boxes ticked gives "1|0|1|0|0". The COMPUTO string ends with "|", so it splits
    ''' into four fields; the constructor reads only the first three. BOLLETTA writes nothing.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        Select Case pCosa

            Case E_STAMPA.PREVENTIVO
                ilCondo.StampaPreventivo = IIf(chkPrev_Cop.Checked, "1", "0") & "|"
                ilCondo.StampaPreventivo &= IIf(chkPrev_Condo.Checked, "1", "0") & "|"
                ilCondo.StampaPreventivo &= IIf(chkPrev_Rad.Checked, "1", "0") & "|"
                ilCondo.StampaPreventivo &= IIf(chkPrev_Mille.Checked, "1", "0") & "|"
                ilCondo.StampaPreventivo &= IIf(chkPrev_Spese.Checked, "1", "0")

            Case E_STAMPA.CONSUNTIVO
                ilCondo.StampaConsuntivo = IIf(chkCons_Cop.Checked, "1", "0") & "|"
                ilCondo.StampaConsuntivo &= IIf(chkCons_Condo.Checked, "1", "0") & "|"
                ilCondo.StampaConsuntivo &= IIf(chkCons_Rad.Checked, "1", "0") & "|"
                ilCondo.StampaConsuntivo &= IIf(chkCons_Mille.Checked, "1", "0") & "|"
                ilCondo.StampaConsuntivo &= IIf(chkCons_Spese.Checked, "1", "0")

            Case E_STAMPA.COMPUTO
                ilCondo.StampaCondominio = IIf(chkCond_Cop.Checked, "1", "0") & "|"
                ilCondo.StampaCondominio &= IIf(chkCond_Condo.Checked, "1", "0") & "|"
                ilCondo.StampaCondominio &= IIf(chkCond_Computo.Checked, "1", "0") & "|"


        End Select

    End Sub


    ''' <summary>
    ''' Both collections use the same display strings; the dictionary maps each string back to its
    ''' record so typing or picking a name can find its ID.
    ''' </summary>
    Dim autocompleteAnagrafiche As New AutoCompleteStringCollection 'in ingresso potrebbe essere una ditta
    Dim dictAnagrafiche As New Dictionary(Of String, Archivi.Elementi.clAnagrafica)

    ''' <summary>
    ''' Rebuilds the lists from the database. A person gets two keys: Titolo_Nome_e_Cognome and the
    ''' form "Cognome titolo Nome". For example, Cognome "C", titolo "T" and Nome "N" give "C T N",
    ''' and with an empty titolo they give "C N". Only the first form goes into the combo. A company
    ''' gets its RagioneSociale. Dictionary.Add throws on a duplicate key, and On Error Resume Next
    ''' skips that Add, so the first record with a given name wins.
    ''' </summary>
    Private Sub inizializzaAutocomplete()
        On Error Resume Next
        autocompleteAnagrafiche.Clear()
        dictAnagrafiche.Clear()
        cmbNomeCognome.Items.Clear()

        Dim coll As New Archivi.Elementi.clCollezione_Anagrafica
        coll.RetrieveFromDbSqlce(False)
        For Each imp As clAnagrafica In coll
            If imp.RagioneSociale = "" Then
                autocompleteAnagrafiche.Add(imp.Titolo_Nome_e_Cognome)
                autocompleteAnagrafiche.Add(imp.Cognome & IIf(imp.titolo <> "", " " & imp.titolo & " ", " ") & imp.Nome)

                cmbNomeCognome.Items.Add(imp.Titolo_Nome_e_Cognome)
                dictAnagrafiche.Add(imp.Titolo_Nome_e_Cognome, imp)
                dictAnagrafiche.Add(imp.Cognome & IIf(imp.titolo <> "", " " & imp.titolo & " ", " ") & imp.Nome, imp)
            Else
                autocompleteAnagrafiche.Add(imp.RagioneSociale)
                cmbNomeCognome.Items.Add(imp.RagioneSociale)
                dictAnagrafiche.Add(imp.RagioneSociale, imp)

            End If
        Next
        cmbNomeCognome.AutoCompleteCustomSource = autocompleteAnagrafiche
        cmbNomeCognome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        cmbNomeCognome.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    ''' <summary>
    ''' The stored string must split into at least five fields for PREVENTIVO and CONSUNTIVO, or
    ''' three for COMPUTO. This method has no error trap, so a shorter string throws from the
    ''' constructor.
    ''' </summary>
    Sub New(ByVal cosa As E_STAMPA)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pCosa = cosa

        ' All three panels share one position, and visibility alone decides which one the user
        ' sees.
        PanelConsuntivo.Location = PanelPreventivo.Location
        PanelCondominio.Location = PanelPreventivo.Location



        lblTitoloCapitoli.Visible = True
        PanelOpzioni.Visible = True

        Select Case cosa
            Case E_STAMPA.PREVENTIVO
                PanelConsuntivo.Visible = False
                PanelPreventivo.Visible = True
                PanelCondominio.Visible = False
                Dim sup = ilCondo.StampaPreventivo.Split("|")
                chkPrev_Cop.Checked = sup(0) = "1"
                chkPrev_Condo.Checked = sup(1) = "1"
                chkPrev_Rad.Checked = sup(2) = "1"
                chkPrev_Mille.Checked = sup(3) = "1"
                chkPrev_Spese.Checked = sup(4) = "1"

            Case E_STAMPA.CONSUNTIVO
                PanelConsuntivo.Visible = True
                PanelPreventivo.Visible = False
                PanelCondominio.Visible = False
                Dim sup = ilCondo.StampaConsuntivo.Split("|")
                chkCons_Cop.Checked = sup(0) = "1"
                chkCons_Condo.Checked = sup(1) = "1"
                chkCons_Rad.Checked = sup(2) = "1"
                chkCons_Mille.Checked = sup(3) = "1"
                chkCons_Spese.Checked = sup(4) = "1"


            Case E_STAMPA.COMPUTO
                PanelConsuntivo.Visible = False
                PanelPreventivo.Visible = False
                PanelCondominio.Visible = True

                Dim sup = ilCondo.StampaCondominio.Split("|")
                chkCond_Cop.Checked = sup(0) = "1"
                chkCond_Condo.Checked = sup(1) = "1"
                chkCond_Computo.Checked = sup(2) = "1"

            Case E_STAMPA.BOLLETTA
                PanelOpzioni.Visible = False
                PanelConsuntivo.Visible = False
                PanelPreventivo.Visible = False
                PanelCondominio.Visible = False
                lblTitoloCapitoli.Visible = False

        End Select

        inizializzaAutocomplete()
    End Sub

    ''' <summary>
    ''' Filled only by OK, so after Cancel it keeps whatever value it had before.
    ''' </summary>
    Public anagraficaSelezionata As clAnagrafica
    Private Sub butSelezionaAnag_Click(sender As Object, e As EventArgs) Handles butSelezionaAnag.Click
        Dim an As clAnagrafica = Nothing
        Dim ris = Archivi.Anagrafiche.helperPersone.SelezionaAnagrafica(an)
        ' A result of zero or less means no record was chosen, and the fields are left unchanged.
        If ris <= 0 Then Return

        Dim coll As New clAnagrafica
        If (Not coll.RetrieveFromDbSqlce(ris, False)) Then Exit Sub

        ' Companies use the office address and phone, while people use the home address and phone.
        ' The same block is repeated in the two handlers below.
        If coll.Impresa = True Then
            cmbNomeCognome.Text = coll.RagioneSociale
            txtIndirizzo.Text = coll.indirizzo_studio & " " & coll.CivicoStudio
            txtComune.Text = coll.Comune_Studio.Nome
            txtProvincia.Text = coll.Comune_Studio.Provincia
            txtCAP.Text = coll.cap_studio
            txtTelefono.Text = coll.tel_studio
            txtEmail.Text = coll.email
        Else
            cmbNomeCognome.Text = coll.Titolo_Nome_e_Cognome
            txtIndirizzo.Text = coll.indirizzo_abitazione & " " & coll.CivicoAbitazione
            txtComune.Text = coll.Comune_Abitazione.Nome
            txtProvincia.Text = coll.Comune_Abitazione.Provincia
            txtCAP.Text = coll.cap_abitazione
            txtTelefono.Text = coll.tel_abitazione
            txtEmail.Text = coll.email
        End If

        ' Setting cmbNomeCognome.Text above can also trigger cmbNomeCognome_TextChanged, which
        ' reloads the same record if the text is a known key.
        PictureBox1.Image = Strumenti.Immagini.CaricaImmagine(coll.Immagine)

    End Sub

    ''' <summary>
    ''' Handles both typing and list selection, but acts only on an exact key match. Writing
    ''' cmbNomeCognome.Text inside can re-enter this handler, for example when the "Cognome titolo
    ''' Nome" key is rewritten to Titolo_Nome_e_Cognome. It stops once the text no longer changes.
    ''' </summary>
    Private Sub cmbNomeCognome_TextChanged(sender As Object, e As EventArgs) Handles cmbNomeCognome.TextChanged, cmbNomeCognome.SelectedIndexChanged
        If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
            ' The fields are cleared first, so values from the previous record do not remain if
            ' the lookup fills nothing.
            txtIndirizzo.Text = "" : txtComune.Text = "" : txtProvincia.Text = "" : txtCAP.Text = "" : txtTelefono.Text = "" : txtEmail.Text = ""

            Dim coll As New clAnagrafica
            coll.RetrieveFromDbSqlce(dictAnagrafiche(cmbNomeCognome.Text).ID, False)

            If coll.Impresa = True Then
                cmbNomeCognome.Text = coll.RagioneSociale
                txtIndirizzo.Text = coll.indirizzo_studio & " " & coll.CivicoStudio
                txtComune.Text = coll.Comune_Studio.Nome
                txtProvincia.Text = coll.Comune_Studio.Provincia
                txtCAP.Text = coll.cap_studio
                txtTelefono.Text = coll.tel_studio
                txtEmail.Text = coll.email
            Else
                cmbNomeCognome.Text = coll.Titolo_Nome_e_Cognome
                txtIndirizzo.Text = coll.indirizzo_abitazione & " " & coll.CivicoAbitazione
                txtComune.Text = coll.Comune_Abitazione.Nome
                txtProvincia.Text = coll.Comune_Abitazione.Provincia
                txtCAP.Text = coll.cap_abitazione
                txtTelefono.Text = coll.tel_abitazione
                txtEmail.Text = coll.email
            End If

            PictureBox1.Image = Strumenti.Immagini.CaricaImmagine(coll.Immagine)

        End If

    End Sub

    ''' <summary>
    ''' The ID is captured before the edit because a rename changes the key. The lists are rebuilt
    ''' so the new name can be found, and the record is then reloaded by ID rather than by the old
    ''' text.
    ''' </summary>
    Private Sub butModificaAnag_Click(sender As Object, e As EventArgs) Handles butModificaAnag.Click
        If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
            Dim idAnag = dictAnagrafiche(cmbNomeCognome.Text).ID
            Archivi.Anagrafiche.helperPersone.ModificaAnagrafica(idAnag)
            Me.inizializzaAutocomplete()


            Dim coll As New clAnagrafica
            coll.RetrieveFromDbSqlce(idAnag, False)
            If coll.Impresa = True Then
                cmbNomeCognome.Text = coll.RagioneSociale
                txtIndirizzo.Text = coll.indirizzo_studio & " " & coll.CivicoStudio
                txtComune.Text = coll.Comune_Studio.Nome
                txtProvincia.Text = coll.Comune_Studio.Provincia
                txtCAP.Text = coll.cap_studio
                txtTelefono.Text = coll.tel_studio
                txtEmail.Text = coll.email
            Else
                cmbNomeCognome.Text = coll.Titolo_Nome_e_Cognome
                txtIndirizzo.Text = coll.indirizzo_abitazione & " " & coll.CivicoAbitazione
                txtComune.Text = coll.Comune_Abitazione.Nome
                txtProvincia.Text = coll.Comune_Abitazione.Provincia
                txtCAP.Text = coll.cap_abitazione
                txtTelefono.Text = coll.tel_abitazione
                txtEmail.Text = coll.email
            End If

            PictureBox1.Image = Strumenti.Immagini.CaricaImmagine(coll.Immagine)

        End If
    End Sub
End Class
End Namespace
