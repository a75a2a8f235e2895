' A WinForms user control for editing two blocks of contact data on the current practice: a
' signatory and a company. The fields can be typed, filled from a selection dialog, or filled
' automatically when the typed text matches a key in the shared clAutocomplete cache. Two
' replicate buttons copy the on-screen values into the seven records under clPratica.ArchivioPIN
' and save each one. Init_Controllo sets the autocomplete mode before settaAutocomplete binds the
' cached lists. Closing the archive editor reloads that cache and binds the lists again.
Imports System.Data.SqlClient
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti

''' <summary>
''' The control keeps no fields of its own. Its data lives in the textboxes, in the clAutocomplete
''' singleton and in clPratica.ArchivioPIN, so its behaviour depends on the state of those shared
''' objects.
''' </summary>
Public Class ctrPersoneA
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    ''' <summary>
    ''' Runs the base initialisation first, then sets the button icons and the autocomplete
    ''' settings. The mode lines must come before settaAutocomplete, because the custom lists it
    ''' assigns are used only when AutoCompleteSource is CustomSource.
    ''' </summary>
    Protected Overloads Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        btnReplicaSottoscritto.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_DUPLICA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)
        btnReplicaImpresa.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_DUPLICA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)

        btnSelezionaPersona.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_PERSONA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)
        btnArchivioPersone.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_MODIFICA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)

        btnSelezionaImpresa.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_AZIENDA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)
        btnArchivioImprese.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_MODIFICA(LOGICAL_Strumenti.Renderer.Dimensioni.dim16x16)

        ' Suggest mode only shows a drop-down and never completes the text inline. The
        ' cache-driven fill-in happens later, in the TextChanged handlers, once the full text
        ' matches a key.
        Me.Sottoscritto_Nome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.Sottoscritto_Nome.AutoCompleteMode = AutoCompleteMode.Suggest
        Me.Sottoscritto_Cognome.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.Sottoscritto_Cognome.AutoCompleteMode = AutoCompleteMode.Suggest
        Me.Impresa_RagioneSociale.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.Impresa_RagioneSociale.AutoCompleteMode = AutoCompleteMode.Suggest

        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' Shows the title panel with the given texts. When sottotitolo is omitted, the subtitle label
    ''' is set to an empty string, so a subtitle from an earlier call does not stay on screen.
    ''' </summary>
    Public Sub mostraTitolo(titolo As String, Optional sottotitolo As String = "")
        Me.labelTitolo.Text = titolo
        Me.labelSottotitolo.Text = sottotitolo
        Me.panelTitolo.Visible = True
    End Sub

    Public Sub nascondiTitolo()
        Me.panelTitolo.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the ten signatory textboxes into each of the seven PIN records, in the fixed order
    ''' PIN1 to PIN7, and calls Registra after each record. Values are copied exactly as typed, so
    ''' an empty textbox overwrites the stored value with empty text. If a Registra call throws, the
    ''' exception stops the method: records already saved keep the new values and the later ones
    ''' keep their old values.
    ''' </summary>
    Public Sub propagaSottoscritto()
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        ' Registra is called only after all ten assignments, so each save sees the complete
        ' signatory and never a half-updated one.
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Registra()

        ' The SCIA record gets the same ten fields in the same order. Any new signatory field has
        ' to be added to all seven blocks here and saved by that block's Registra.
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Registra()

        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Registra()

        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Registra()

        ' The fifth, sixth and seventh blocks repeat the pattern unchanged. Only the target record
        ' differs.
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Registra()

        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Registra()

        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_Cognome = Sottoscritto_Cognome.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_Nome = Sottoscritto_Nome.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_indirizzo = Sottoscritto_indirizzo.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_civico = Sottoscritto_civico.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_CAP = Sottoscritto_CAP.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_comune = Sottoscritto_comune.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_provincia = Sottoscritto_provincia.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_telefono = Sottoscritto_telefono.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_CF = Sottoscritto_CF.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Sottoscritto_qualifica = Sottoscritto_qualifica.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Registra()
    End Sub

    ''' <summary>
    ''' Does the same as propagaSottoscritto for the company block: nine textboxes are copied into
    ''' each of the seven PIN records, and each record is saved before the next one is touched. Only
    ''' company fields are written, so the signatory values already stored in those records are left
    ''' as they are.
    ''' </summary>
    Public Sub propagaImpresa()
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_Telefono = Impresa_Telefono.Text
        ' The company block carries mail and PEC, while the signatory block carries CF and
        ' qualifica instead. The two propagation methods therefore write disjoint sets of
        ' properties.
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN1_ValutazioneProgetto.Registra()

        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN2_SCIA.Registra()

        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO.Registra()

        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN4_DEROGA.Registra()

        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN5_RichiestaNOF.Registra()

        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera.Registra()

        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_RagioneSociale = Impresa_RagioneSociale.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_Indirizzo = Impresa_Indirizzo.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_Civico = Impresa_Civico.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_CAP = Impresa_CAP.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_Comune = Impresa_Comune.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_Provincia = Impresa_Provincia.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_Telefono = Impresa_Telefono.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_mail = Impresa_mail.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Impresa_PEC = Impresa_PEC.Text
        clPratica.ArchivioPIN.PIN7_Voltura.Registra()
    End Sub

    ''' <summary>
    ''' Opens the selection dialog through helperPersone.SelezionaAnagrafica and uses the integer it
    ''' returns as the record code. A return of -1 leaves every textbox unchanged. Otherwise the
    ''' record is loaded again from the database by code, and its home-address fields are written
    ''' into the signatory textboxes. Sottoscritto_qualifica is never filled here, so it keeps
    ''' whatever text it already had.
    ''' </summary>
    Private Sub caricaAnagraficaSottoscritto()
        Dim codice As Integer = 0
        Dim anag As clAnagrafica = Nothing

        codice = helperPersone.SelezionaAnagrafica(anag)
        If codice <> -1 Then
            Dim temp As New clAnagrafica
            ' A fresh clAnagrafica is loaded by code instead of reading anag. The fields therefore
            ' come from the database row for that code, not from the object passed to the dialog.
            temp.RetrieveFromDbSqlce(codice, False)
            ' Each assignment that changes a textbox raises its TextChanged event. Setting the
            ' first name or surname can therefore also trigger the cache lookups in
            ' Sottoscritto_Nome_TextChanged and Sottoscritto_Cognome_TextChanged.
            Me.Sottoscritto_Nome.Text = temp.Nome
            Me.Sottoscritto_Cognome.Text = temp.Cognome
            Me.Sottoscritto_indirizzo.Text = temp.indirizzo_abitazione
            Me.Sottoscritto_civico.Text = temp.CivicoAbitazione
            Me.Sottoscritto_CAP.Text = temp.cap_abitazione
            Me.Sottoscritto_comune.Text = temp.Comune_Abitazione.Nome
            Me.Sottoscritto_provincia.Text = temp.Comune_Abitazione.Provincia
            Me.Sottoscritto_telefono.Text = temp.Telefono
            Me.Sottoscritto_CF.Text = temp.cf
        End If

    End Sub

    ''' <summary>
    ''' Mirrors caricaAnagraficaSottoscritto for the company block, using the same selection dialog
    ''' and the same -1 check. It reads the studio address instead of the home address, plus
    ''' RagioneSociale and email. Impresa_PEC is not filled and keeps its current text.
    ''' </summary>
    Private Sub caricaAnagraficaImpresa()
        Dim codice As Integer = 0
        Dim anag As clAnagrafica = Nothing


        codice = helperPersone.SelezionaAnagrafica(anag)
        If codice <> -1 Then
            Dim temp As New clAnagrafica
            temp.RetrieveFromDbSqlce(codice, False)
            Me.Impresa_RagioneSociale.Text = temp.RagioneSociale
            Me.Impresa_Indirizzo.Text = temp.indirizzo_studio
            Me.Impresa_Civico.Text = temp.CivicoStudio
            Me.Impresa_CAP.Text = temp.cap_studio
            Me.Impresa_Comune.Text = temp.Comune_Studio.Nome
            Me.Impresa_Provincia.Text = temp.Comune_Studio.Provincia
            ' The company telephone comes from the same Telefono property that the signatory
            ' loader reads. There is no separate studio telephone.
            Me.Impresa_Telefono.Text = temp.Telefono
            Me.Impresa_mail.Text = temp.email
        End If

    End Sub

    ''' <summary>
    ''' Binds each of the three textboxes to its list from the clAutocomplete singleton. It is
    ''' called again after ricarica, so the textboxes use whatever lists the instance holds after
    ''' the reload.
    ''' </summary>
    Private Sub settaAutocomplete()
        Me.Sottoscritto_Nome.AutoCompleteCustomSource = clAutocomplete.getInstance.listanomiCognomi
        Me.Sottoscritto_Cognome.AutoCompleteCustomSource = clAutocomplete.getInstance.listaCognomiNomi
        Me.Impresa_RagioneSociale.AutoCompleteCustomSource = clAutocomplete.getInstance.listaImprese
    End Sub

    ''' <summary>
    ''' Wired to btnReplicaSottoscritto. It pushes the current signatory fields into all seven PIN
    ''' records.
    ''' </summary>
    Private Sub btnReplica_Click(sender As Object, e As EventArgs) Handles btnReplicaSottoscritto.Click
        propagaSottoscritto()
    End Sub
    ''' <summary>
    ''' Bound to btnReplicaImpresa through its Handles clause, despite the method name. It pushes
    ''' the company fields into all seven records.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnReplicaImpresa.Click
        propagaImpresa()
    End Sub

    ''' <summary>
    ''' Fills the signatory block from the selection dialog, and does nothing if the dialog returns
    ''' -1.
    ''' </summary>
    Private Sub btnSelezionaPersona_Click(sender As Object, e As EventArgs) Handles btnSelezionaPersona.Click
        caricaAnagraficaSottoscritto()
    End Sub

    ''' <summary>
    ''' Fills the company block from the selection dialog, and does nothing if the dialog returns
    ''' -1.
    ''' </summary>
    Private Sub btnSelezionaImpresa_Click(sender As Object, e As EventArgs) Handles btnSelezionaImpresa.Click
        caricaAnagraficaImpresa()
    End Sub

    ''' <summary>
    ''' Opens the search-and-edit view of the archive. After the call returns, the autocomplete
    ''' cache is reloaded and rebound, so records added or changed in the archive show up in the
    ''' suggestions and in the TextChanged lookups.
    ''' </summary>
    Private Sub btnArchivioPersone_Click(sender As Object, e As EventArgs) Handles btnArchivioPersone.Click
        helperPersone.MostraRicercaEModificaAnagrafica(True)
        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub

    ''' <summary>
    ''' Behaves exactly like the people archive button, with the same editor, argument and refresh
    ''' sequence. Both buttons therefore show the same archive.
    ''' </summary>
    Private Sub btnArchivioImprese_Click(sender As Object, e As EventArgs) Handles btnArchivioImprese.Click
        helperPersone.MostraRicercaEModificaAnagrafica(True)
        clAutocomplete.getInstance.ricarica()
        settaAutocomplete()
    End Sub


    ''' <summary>
    ''' When the lowercased first-name text is a key in dictNomi, its ID is looked up and
    ''' collezionePersone is scanned in order for a person with that ID. That person's home-address
    ''' data then fills nine signatory fields. For example, if the text lowercases to "abc" and
    ''' dictNomi maps "abc" to 7, the first person whose ID is 7 fills the block. If no person has
    ''' that ID, nothing changes. Sottoscritto_qualifica is never touched.
    ''' </summary>
    Private Sub Sottoscritto_Nome_TextChanged(sender As Object, e As EventArgs) Handles Sottoscritto_Nome.TextChanged
        If clAutocomplete.getInstance.dictNomi.ContainsKey(Me.Sottoscritto_Nome.Text.ToLower) Then
            ' The lookup uses ToLower on the current text, so it matches only keys stored in
            ' lowercase in the same form. A key containing capitals never matches.
            Dim ID As Integer = clAutocomplete.getInstance.dictNomi(Me.Sottoscritto_Nome.Text.ToLower)

            For Each persona In clAutocomplete.getInstance.collezionePersone
                If persona.ID = ID Then
                    ' This assignment writes back into the textbox whose event is being handled.
                    ' When it changes the text, the handler runs again with the stored spelling of
                    ' the name.
                    Me.Sottoscritto_Nome.Text = persona.Nome
                    Me.Sottoscritto_Cognome.Text = persona.Cognome
                    Me.Sottoscritto_indirizzo.Text = persona.indirizzo_abitazione
                    Me.Sottoscritto_civico.Text = persona.CivicoAbitazione
                    Me.Sottoscritto_CAP.Text = persona.cap_abitazione
                    Me.Sottoscritto_comune.Text = persona.Comune_Abitazione.Nome
                    Me.Sottoscritto_provincia.Text = persona.Comune_Abitazione.Provincia
                    Me.Sottoscritto_telefono.Text = persona.Telefono
                    Me.Sottoscritto_CF.Text = persona.cf
                    ' Stops at the first person with the matching ID. If the collection holds
                    ' duplicate IDs, the later entries are never used.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the first-name handler, but keys on the lowercased surname in dictCognomi. The same
    ''' nine fields are filled from the same person collection.
    ''' </summary>
    Private Sub Sottoscritto_Cognome_TextChanged(sender As Object, e As EventArgs) Handles Sottoscritto_Cognome.TextChanged
        If clAutocomplete.getInstance.dictCognomi.ContainsKey(Me.Sottoscritto_Cognome.Text.ToLower) Then
            Dim ID As Integer = clAutocomplete.getInstance.dictCognomi(Me.Sottoscritto_Cognome.Text.ToLower)

            For Each persona In clAutocomplete.getInstance.collezionePersone
                If persona.ID = ID Then
                    ' Writing Sottoscritto_Nome here can raise the first-name handler, which does
                    ' its own dictNomi lookup. Both handlers fill the same fields.
                    Me.Sottoscritto_Nome.Text = persona.Nome
                    Me.Sottoscritto_Cognome.Text = persona.Cognome
                    Me.Sottoscritto_indirizzo.Text = persona.indirizzo_abitazione
                    Me.Sottoscritto_civico.Text = persona.CivicoAbitazione
                    Me.Sottoscritto_CAP.Text = persona.cap_abitazione
                    Me.Sottoscritto_comune.Text = persona.Comune_Abitazione.Nome
                    Me.Sottoscritto_provincia.Text = persona.Comune_Abitazione.Provincia
                    Me.Sottoscritto_telefono.Text = persona.Telefono
                    Me.Sottoscritto_CF.Text = persona.cf
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks up the lowercased company name in dictImprese, but scans the same collezionePersone
    ''' used for people. A company is therefore one of those person records, and its studio address,
    ''' Telefono and email fill the company block. If the ID is not found, the block is left as it
    ''' is.
    ''' </summary>
    Private Sub Impresa_RagioneSociale_TextChanged(sender As Object, e As EventArgs) Handles Impresa_RagioneSociale.TextChanged
        If clAutocomplete.getInstance.dictImprese.ContainsKey(Me.Impresa_RagioneSociale.Text.ToLower) Then
            Dim ID As Integer = clAutocomplete.getInstance.dictImprese(Me.Impresa_RagioneSociale.Text.ToLower)

            For Each persona In clAutocomplete.getInstance.collezionePersone
                If persona.ID = ID Then
                    ' Writing the company name back into the textbox being handled can raise this
                    ' handler again, using the stored spelling of RagioneSociale.
                    Me.Impresa_RagioneSociale.Text = persona.RagioneSociale
                    Me.Impresa_Indirizzo.Text = persona.indirizzo_studio
                    Me.Impresa_Civico.Text = persona.CivicoStudio
                    Me.Impresa_CAP.Text = persona.cap_studio
                    Me.Impresa_Comune.Text = persona.Comune_Studio.Nome
                    Me.Impresa_Provincia.Text = persona.Comune_Studio.Provincia
                    Me.Impresa_Telefono.Text = persona.Telefono
                    ' The mail field is filled from email. Impresa_PEC is not set by any of the
                    ' fill-in paths, so it holds only what was typed or left there before.
                    Me.Impresa_mail.Text = persona.email
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
