' Builds a one-line contact string, with a logo picture, for a dialog that starts from the
' studio's own details and can switch to any contact in the stored address book. The constructor
' fills the name combo and a dictionary keyed by each contact's display names. Typing or picking a
' name that matches a key reloads that record by ID and refills every field. On OK, Registra joins
' the non-empty fields into the public StringaAnagrafica before the dialog closes, so callers read
' that field after ShowDialog returns OK.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Anagrafiche
Public Class frmStampaFirma
 
    ''' <summary>
    ''' Registra runs before DialogResult is set, so StringaAnagrafica is ready by the time the
    ''' caller sees OK; Cancel never builds it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Filling the fields on Shown rather than in New means the name dictionary built in the
    ''' constructor already exists when the combo text is set.
    ''' </summary>
    Private Sub frmOpzioni_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    ''' <summary>
    ''' The -1 on width and height keeps the right and bottom edges of the silver border inside the
    ''' client area.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failing step is skipped, and Mostra_DatiStudio still runs.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        ' A Titolo_Nome_e_Cognome equal to a single space is treated as a studio record that has
        ' not been loaded yet, so a fresh object is created and filled by CaricaDati.
        If AnagraficaStudio.Studio.Titolo_Nome_e_Cognome = " " Then
            AnagraficaStudio.Studio = New TERMOLOG.Archivi.Elementi.clAnagrafica
            AnagraficaStudio.CaricaDati()
        End If

        Mostra_DatiStudio()

    End Sub
    Private Sub Mostra_DatiStudio()

        ' Setting the combo text can raise cmbNomeCognome_TextChanged, which fills the fields from
        ' a matching contact; the lines below then overwrite them, so the studio's own data is
        ' what is shown.
        If (AnagraficaStudio.Studio.Cognome = "") Then
            cmbNomeCognome.Text = AnagraficaStudio.Studio.Nome
        Else
            cmbNomeCognome.Text = AnagraficaStudio.Studio.Titolo_Nome_e_Cognome
        End If

        ' The street and civic number are joined with one space, so an empty civic number leaves a
        ' trailing space.
        txtIndirizzo.Text = AnagraficaStudio.Studio.indirizzo_studio & " " & AnagraficaStudio.Studio.CivicoStudio
        txtComune.Text = AnagraficaStudio.Studio.Comune_Studio.Nome
        txtProvincia.Text = AnagraficaStudio.Studio.Comune_Studio.Provincia
        txtCAP.Text = AnagraficaStudio.Studio.cap_studio

        txtTelefono.Text = AnagraficaStudio.Studio.tel_studio
        txtEmail.Text = AnagraficaStudio.Studio.email

        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage

        ' When no studio image is stored, a logo is generated instead of leaving the picture
        ' empty.
        If (AnagraficaStudio.Studio.Immagine IsNot Nothing) Then
            PictureBox1.Image = Immagini.CaricaImmagine(AnagraficaStudio.Studio.Immagine)
        Else
            PictureBox1.Image = Immagini.CreaLogo()
        End If

    End Sub
    ''' <summary>
    ''' Each separator is added only together with its field, so empty fields leave no stray
    ''' punctuation; for example, name "N", address "A 1", CAP "00100", Comune "C" and Provincia "P"
    ''' give "N A 1, 00100 C (P)".
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        ' Resetting first keeps a second OK from appending to an earlier result.
        StringaAnagrafica = ""
        If (cmbNomeCognome.Text <> "") Then StringaAnagrafica &= cmbNomeCognome.Text

        If (txtIndirizzo.Text <> "") Then StringaAnagrafica &= " " & txtIndirizzo.Text
        If (txtCAP.Text <> "") Then StringaAnagrafica &= ", " & txtCAP.Text
        If (txtComune.Text <> "") Then StringaAnagrafica &= " " & txtComune.Text
        If (txtProvincia.Text <> "") Then StringaAnagrafica &= " (" & txtProvincia.Text & ")"
        If (txtTelefono.Text <> "") Then StringaAnagrafica &= " Tel. " & txtTelefono.Text
        If (txtEmail.Text <> "") Then StringaAnagrafica &= " Email " & txtEmail.Text

    End Sub

    Private autocompleteAnagrafiche As New AutoCompleteStringCollection
    ''' <summary>
    ''' Maps every display form of a contact to its record; the TextChanged handler and the modify
    ''' button use it to decide whether the combo text names a stored contact.
    ''' </summary>
    Private dictAnagrafiche As New Dictionary(Of String, clAnagrafica)
    Public anagraficaSelezionata As clAnagrafica
    Public StringaAnagrafica As String

    ''' <summary>
    ''' Clearing all three lists first lets this run again after an edit without duplicating
    ''' entries. Dictionary.Add throws on a repeated key, and On Error Resume Next skips that Add,
    ''' so of two contacts with the same display name the first one read is kept.
    ''' </summary>
    Private Sub inizializzaAutocomplete()
        On Error Resume Next

        autocompleteAnagrafiche.Clear()
        dictAnagrafiche.Clear()
        Me.cmbNomeCognome.Items.Clear()

        Dim collAnagrafiche As New clCollezione_Anagrafica
        collAnagrafiche.RetrieveFromDbSqlce(False)
        For Each elemento As clAnagrafica In collAnagrafiche
            ' An empty RagioneSociale marks a person. Both Titolo_Nome_e_Cognome and a
            ' surname-first form become autocomplete and dictionary entries, but only the first
            ' goes into the drop-down list.
            If (elemento.RagioneSociale = "") Then
                'persona
                autocompleteAnagrafiche.Add(elemento.Titolo_Nome_e_Cognome)
                ' With surname "S", title "T" and name "N" this gives "S T N"; with no title it
                ' gives "S N".
                autocompleteAnagrafiche.Add(elemento.Cognome & IIf(elemento.titolo <> "", " " & elemento.titolo & " ", " ") & elemento.Nome)

                cmbNomeCognome.Items.Add(elemento.Titolo_Nome_e_Cognome)
                dictAnagrafiche.Add(elemento.Titolo_Nome_e_Cognome, elemento)

                dictAnagrafiche.Add(elemento.Cognome & IIf(elemento.titolo <> "", " " & elemento.titolo & " ", " ") & elemento.Nome, elemento)
            Else
                autocompleteAnagrafiche.Add(elemento.RagioneSociale)
                cmbNomeCognome.Items.Add(elemento.RagioneSociale)
                dictAnagrafiche.Add(elemento.RagioneSociale, elemento)
            End If
        Next elemento
        Me.cmbNomeCognome.AutoCompleteCustomSource = autocompleteAnagrafiche
        Me.cmbNomeCognome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.cmbNomeCognome.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Must follow InitializeComponent, because it fills the combo box that the designer
        ' creates.
        inizializzaAutocomplete()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub butSelezionaAnag_Click(sender As Object, e As EventArgs) Handles butSelezionaAnag.Click

        Dim anag As clAnagrafica = Nothing

        ' An ID of zero or less means nothing was chosen, so the form is left unchanged.
        Dim ID As Integer = Anagrafiche.helperPersone.SelezionaAnagrafica(anag)
        If (ID > 0) Then

            Dim anagrafica As New clAnagrafica
            ' The record is read again by ID; if that read fails, the method returns and keeps the
            ' current fields.
            If (anagrafica.RetrieveFromDbSqlce(ID, False) = False) Then Return

            ' Firms show their company name and office address, phone and CAP; persons show their
            ' home address, phone and CAP.
            If (anagrafica.Impresa = True) Then
                cmbNomeCognome.Text = anagrafica.RagioneSociale
                txtIndirizzo.Text = anagrafica.indirizzo_studio & " " & anagrafica.CivicoStudio
                txtComune.Text = anagrafica.Comune_Studio.Nome
                txtProvincia.Text = anagrafica.Comune_Studio.Provincia
                txtCAP.Text = anagrafica.cap_studio

                txtTelefono.Text = anagrafica.tel_studio
                txtEmail.Text = anagrafica.email

            Else
                cmbNomeCognome.Text = anagrafica.Titolo_Nome_e_Cognome
                txtIndirizzo.Text = anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione
                txtComune.Text = anagrafica.Comune_Abitazione.Nome
                txtProvincia.Text = anagrafica.Comune_Abitazione.Provincia
                txtCAP.Text = anagrafica.cap_abitazione

                txtTelefono.Text = anagrafica.tel_abitazione
                txtEmail.Text = anagrafica.email

            End If
            PictureBox1.Image = Immagini.CaricaImmagine(anagrafica.Immagine)

        End If

    End Sub

    ''' <summary>
    ''' Handles both typing and list selection, but acts only when the whole text equals a
    ''' dictionary key, so partial typing changes nothing.
    ''' </summary>
    Private Sub cmbNomeCognome_TextChanged(sender As Object, e As EventArgs) Handles cmbNomeCognome.TextChanged, cmbNomeCognome.SelectedIndexChanged
        If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
            ' The fields are cleared first so nothing from the previous contact remains if a later
            ' step fails.
            txtIndirizzo.Text = ""
            txtComune.Text = ""
            txtProvincia.Text = ""
            txtCAP.Text = ""

            txtTelefono.Text = ""
            txtEmail.Text = ""

            Dim anagrafica As New clAnagrafica
            ' Only the ID is taken from the dictionary entry; the record itself is read fresh from
            ' the database.
            anagrafica.RetrieveFromDbSqlce(dictAnagrafiche(cmbNomeCognome.Text).ID, False)

            If (anagrafica.Impresa = True) Then
                ' Writing cmbNomeCognome.Text here can raise this handler again, which reloads the
                ' record named by the new text.
                cmbNomeCognome.Text = anagrafica.RagioneSociale
                txtIndirizzo.Text = anagrafica.indirizzo_studio & " " & anagrafica.CivicoStudio
                txtComune.Text = anagrafica.Comune_Studio.Nome
                txtProvincia.Text = anagrafica.Comune_Studio.Provincia
                txtCAP.Text = anagrafica.cap_studio

                txtTelefono.Text = anagrafica.tel_studio
                txtEmail.Text = anagrafica.email
            Else
                cmbNomeCognome.Text = anagrafica.Titolo_Nome_e_Cognome
                txtIndirizzo.Text = anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione
                txtComune.Text = anagrafica.Comune_Abitazione.Nome
                txtProvincia.Text = anagrafica.Comune_Abitazione.Provincia
                txtCAP.Text = anagrafica.cap_abitazione

                txtTelefono.Text = anagrafica.tel_abitazione
                txtEmail.Text = anagrafica.email
            End If

            PictureBox1.Image = Immagini.CaricaImmagine(anagrafica.Immagine)
        End If
    End Sub

    Private Sub butModificaAnag_Click(sender As Object, e As EventArgs) Handles butModificaAnag.Click
        ' Editing is offered only when the combo text names a stored contact.
        If dictAnagrafiche.ContainsKey(cmbNomeCognome.Text) Then
            Dim anagModifica As clAnagrafica = dictAnagrafiche(cmbNomeCognome.Text)
            Anagrafiche.helperPersone.ModificaAnagrafica(anagModifica.ID)
            ' Rebuilds the lists so changes made in the editor appear; the contact is reloaded
            ' below by the ID taken before editing.
            inizializzaAutocomplete()

            ' The record is reloaded after the editor closes so that the fields show the saved
            ' changes.
            Dim anagrafica As New clAnagrafica
            anagrafica.RetrieveFromDbSqlce(anagModifica.ID, False)

            If (anagrafica.Impresa = True) Then
                cmbNomeCognome.Text = anagrafica.RagioneSociale
                txtIndirizzo.Text = anagrafica.indirizzo_studio & " " & anagrafica.CivicoStudio
                txtComune.Text = anagrafica.Comune_Studio.Nome
                txtProvincia.Text = anagrafica.Comune_Studio.Provincia
                txtCAP.Text = anagrafica.cap_studio

                txtTelefono.Text = anagrafica.tel_studio
                txtEmail.Text = anagrafica.email
            Else
                cmbNomeCognome.Text = anagrafica.Titolo_Nome_e_Cognome
                txtIndirizzo.Text = anagrafica.indirizzo_abitazione & " " & anagrafica.CivicoAbitazione
                txtComune.Text = anagrafica.Comune_Abitazione.Nome
                txtProvincia.Text = anagrafica.Comune_Abitazione.Provincia
                txtCAP.Text = anagrafica.cap_abitazione

                txtTelefono.Text = anagrafica.tel_abitazione
                txtEmail.Text = anagrafica.email
            End If

            PictureBox1.Image = Immagini.CaricaImmagine(anagrafica.Immagine)

        End If


    End Sub
End Class
