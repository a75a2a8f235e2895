' Loads a photovoltaic system record (impiantoSolareF) into this form, validates it and writes it
' back, and keeps the dependent controls in step. New_Load copies the record into the controls and
' runs a municipality search. Registra first needs controllo to accept the municipality, which
' only passes once Comune_Cerca has run and cleared MaiCercato; it then copies the controls back
' and, for building type 1, resizes the condominium through CreaCondominioMinimo. The event
' handlers share a Tag value of "A" as a guard, so that changes made in code do not set off their
' own handlers again.
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Logical.Grafica.G3d

Namespace TERMOLOG.Solare
Partial Public Class ctrDatiProgettoFotovoltaico
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' With On Error Resume Next, any assignment that fails is skipped and that control keeps its
    ''' old value. Municipality, address and street number can only be edited when the form was
    ''' started internally.
    ''' </summary>
    Public Sub New_Load(_AvviatoDaEsterno As TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio)
        On Error Resume Next
        AvviatoDa = _AvviatoDaEsterno
        cmbComune.Enabled = (AvviatoDa = TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.Interno)
        txtIndirizzo.Enabled = (AvviatoDa = TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.Interno)
        txtCivico.Enabled = (AvviatoDa = TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.Interno)

        ' Fills the municipality list before its text is set from the record.
        PrecaricaComuni(cmbComune)

        cmbComune.Text = impiantoSolareF.Comune
        txtProgetto.Text = impiantoSolareF.Progetto
        txtIndirizzo.Text = impiantoSolareF.Indirizzo
        txtCivico.Text = impiantoSolareF.Civico
        txtCoordinateGISLat.Text = Math.Round(impiantoSolareF.Latitudine, 6)
        txtCoordinateGISLon.Text = Math.Round(impiantoSolareF.Longitudine, 6)
        txtAnnoCostruzione.Text = impiantoSolareF.AnnoInstallazione
        txtCodice.Text = impiantoSolareF.CodiceCatastoRegionale
        txtDescrizione.Text = impiantoSolareF.Descrizione

        chkEdficioCentroStorico.Checked = impiantoSolareF.EdificioInCentroStorico
        chkEdficioPubblico.Checked = impiantoSolareF.EdificioPubblico
        chkManutenzioneStraordinaria.Checked = impiantoSolareF.ManutenzioneStraordinaria

        ' Tag "A" makes dataProgetto_ValueChanged return at once, so loading the stored date does
        ' not recompute the regulation. The stored index is then applied on the Normativa line
        ' below.
        dataProgetto.Tag = "A"
        dataProgetto.Value = impiantoSolareF.DataProgetto
        dataProgetto.Tag = ""
        cmbInterventoPerNorma.SelectedIndex = impiantoSolareF.InterventoPerNorma
        cmbNormativa.SelectedIndex = impiantoSolareF.Normativa
        cmbTipoImipanto.SelectedIndex = impiantoSolareF.TipoImpianto
        cmbTipoDiEdificio.SelectedIndex = impiantoSolareF.TipoEdificio
        txtNumUnita.Value = impiantoSolareF.NumUnita
        ' Same visibility rule as in cmbTipoDiEdificio_SelectedIndexChanged: building type 1 and
        ' an internal start.
        btnCondo.Visible = (cmbTipoDiEdificio.SelectedIndex = 1 AndAlso AvviatoDa = TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.Interno)

        ' Checking a button fires its CheckedChanged handler, which unchecks the other two. For
        ' comunita that handler also forces cmbTipoDiEdificio to index 1, overriding the type set
        ' just above.
        Select Case impiantoSolareF.Intervento
            Case clWizardPhv.ETIPO.NuovaCostruzione
                btnNuovoEdificio.Checked = True
            Case clWizardPhv.ETIPO.Riqualificazione
                btnRiqualificazione.Checked = True
            Case clWizardPhv.ETIPO.comunita
                btnComunita.Checked = True
        End Select

        ' When started from either contest mode, the intervention choices and their labels are
        ' hidden. Each control keeps whatever checked state was loaded above.
        Select Case AvviatoDa
            Case TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.DaConcorso_Fotovoltaici_, TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.DaConcorso_FotovoltaiciENergiaPulita_
                btnNuovoEdificio.Visible = False
                lblNuovoEdificio.Visible = False
                btnRiqualificazione.Visible = False
                lblRiqualificazione.Visible = False
                btnComunita.Visible = False
                lblComunita.Visible = False
            Case Else
        End Select

        cmbTipoAttività.SelectedIndex = impiantoSolareF.wizard.Edificio_Attivita

        p_Provincia = impiantoSolareF.Provincia

        ' The three registry controls get only a name and an Id from the record; "-" fills their
        ' address and phone.
        CtrElementoAnagrafico1.Nome = impiantoSolareF.Committente
        CtrElementoAnagrafico1.Indirizzo = "-"
        CtrElementoAnagrafico1.Telefono = "-"

        CtrElementoAnagrafico2.Nome = impiantoSolareF.Progettista
        CtrElementoAnagrafico2.Indirizzo = "-"
        CtrElementoAnagrafico2.Telefono = "-"

        CtrElementoAnagrafico3.Nome = impiantoSolareF.Proprietario
        CtrElementoAnagrafico3.Indirizzo = "-"
        CtrElementoAnagrafico3.Telefono = "-"

        CtrElementoAnagrafico1.Id = impiantoSolareF.IdCommittente
        CtrElementoAnagrafico2.Id = impiantoSolareF.IdProgettista
        CtrElementoAnagrafico3.Id = impiantoSolareF.IdProprietario

        ' Formats the gross surface with a thousands separator and one decimal, e.g. 1234.56 shows
        ' as "1,234.6" under an English culture.
        txtSuperficie.Value = Format(impiantoSolareF.Slorda, "#,##0.0")

        txtNUIRes.Value = impiantoSolareF.NUIRes
        txtMQNonRes.Value = impiantoSolareF.MQUINonRes
        chkResidenziale.Checked = impiantoSolareF.destPrevRes

        CtrImmagine1.NomeImmagine = impiantoSolareF.FotoImpiantoFotovoltaico
        ' Rebuilds the combo for exactly the loaded name and clears MaiCercato, so a later
        ' Registra can pass controllo without a manual search.
        Comune_Cerca(cmbComune.Text, True)
        If Not cmbComune.Enabled Then
            cmbComune.ReleaseFocus()
        End If
    End Sub

    Public Function Registra() As Boolean
        ' With On Error Resume Next a failing line is skipped and the old value stays; the
        ' coordinates are checked first, so an unconvertible one stops the save.
        On Error Resume Next
        ' controllo shows its own message, so no further message is needed here.
        If Not controllo() Then Return False
        If Not IsNumeric(txtCoordinateGISLat.Text) OrElse Not IsNumeric(txtCoordinateGISLon.Text) Then
            MsgBox("Coordinate GIS non valide.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            Return False
        End If

        impiantoSolareF.Comune = cmbComune.Text
        impiantoSolareF.Provincia = p_Provincia
        impiantoSolareF.Descrizione = txtDescrizione.Text

        impiantoSolareF.EdificioInCentroStorico = chkEdficioCentroStorico.Checked
        impiantoSolareF.EdificioPubblico = chkEdficioPubblico.Checked
        impiantoSolareF.ManutenzioneStraordinaria = chkManutenzioneStraordinaria.Checked


        impiantoSolareF.DataProgetto = dataProgetto.Value
        impiantoSolareF.InterventoPerNorma = cmbInterventoPerNorma.SelectedIndex
        impiantoSolareF.Normativa = cmbNormativa.SelectedIndex

        impiantoSolareF.AnnoInstallazione = txtAnnoCostruzione.Text
        impiantoSolareF.CodiceCatastoRegionale = txtCodice.Text
        impiantoSolareF.Civico = txtCivico.Text
        impiantoSolareF.Progetto = txtProgetto.Text
        impiantoSolareF.Indirizzo = txtIndirizzo.Text
        impiantoSolareF.FotoImpiantoFotovoltaico = CtrImmagine1.NomeImmagine

        impiantoSolareF.Latitudine = txtCoordinateGISLat.Text
        impiantoSolareF.Longitudine = txtCoordinateGISLon.Text

        impiantoSolareF.Committente = CtrElementoAnagrafico1.Nome
        impiantoSolareF.Progettista = CtrElementoAnagrafico2.Nome
        impiantoSolareF.Proprietario = CtrElementoAnagrafico3.Nome

        impiantoSolareF.IdCommittente = CtrElementoAnagrafico1.Id
        impiantoSolareF.IdProgettista = CtrElementoAnagrafico2.Id
        impiantoSolareF.IdProprietario = CtrElementoAnagrafico3.Id
        impiantoSolareF.TipoImpianto = cmbTipoImipanto.SelectedIndex
        impiantoSolareF.TipoEdificio = cmbTipoDiEdificio.SelectedIndex

        ' The first checked button wins. If none is checked, Intervento keeps its previous value.
        Select Case True
            Case btnNuovoEdificio.Checked
                impiantoSolareF.Intervento = clWizardPhv.ETIPO.NuovaCostruzione
            Case btnRiqualificazione.Checked
                impiantoSolareF.Intervento = clWizardPhv.ETIPO.Riqualificazione
            Case btnComunita.Checked
                impiantoSolareF.Intervento = clWizardPhv.ETIPO.comunita
        End Select
        impiantoSolareF.NumUnita = CInt(txtNumUnita.Value)

        ' The wizard copy is updated only when it exists. Intervento is copied after it was set
        ' above.
        If impiantoSolareF.wizard IsNot Nothing Then
            impiantoSolareF.wizard.Edificio_Attivita = cmbTipoAttività.SelectedIndex
            impiantoSolareF.wizard.Tipo_Impianto = cmbTipoImipanto.SelectedIndex
            impiantoSolareF.wizard.Tipo = impiantoSolareF.Intervento
        End If
        impiantoSolareF.NUIRes = txtNUIRes.Value
        impiantoSolareF.MQUINonRes = txtMQNonRes.Value
        impiantoSolareF.destPrevRes = chkResidenziale.Checked

        ' Text that is not numeric, including empty text, stores a gross surface of 0.
        If IsNumeric(txtSuperficie.Text) Then
            impiantoSolareF.Slorda = txtSuperficie.Text
        Else
            impiantoSolareF.Slorda = 0
        End If

        ' Building type 1 resizes the condominium to the unit count, with every unit
        ' participating. Zero is passed for both optional counts, so the participation block in
        ' CreaCondominioMinimo is skipped.
        If cmbTipoDiEdificio.SelectedIndex = 1 Then
            CreaCondominioMinimo(txtNumUnita.Value, 0, 0)
        End If


        Return True
    End Function

    ''' <summary>
    ''' Shared, and works directly on impiantoSolareF.Condominio rather than on the form. It adds or
    ''' removes apartments until NrAppartamenti matches nUnita. Then, if either optional count is
    ''' positive, it marks the last apartments of the first building: the final NUnitaNonAutorizza
    ''' get Si_ma_non_Autorizza, and the NUnitaNonPartecipanti just before them get Non.
    ''' </summary>
    Public Shared Sub CreaCondominioMinimo(ByVal nUnita As Integer, Optional ByVal NUnitaNonPartecipanti As Integer = 0, Optional ByVal NUnitaNonAutorizza As Integer = 0)
        On Error Resume Next
        impiantoSolareF.Condominio.Città.Nome = impiantoSolareF.Comune
        impiantoSolareF.Condominio.Città.Indirizzo = impiantoSolareF.Indirizzo & " " & impiantoSolareF.Civico
        impiantoSolareF.Condominio.Città.Provincia = impiantoSolareF.Provincia

        ' Makes sure an Edifici(0) exists, because every later step works only on the first
        ' building.
        If impiantoSolareF.Condominio.Edifici.Count = 0 Then
            Dim eT0 = New TERMOLOG.Archivi.Contabilizzazione.Edificio()
            eT0.Nome = impiantoSolareF.Condominio.Edifici.GetNomeNuovo("")
            eT0.Città.Nome = impiantoSolareF.Comune
            eT0.Città.Indirizzo = impiantoSolareF.Indirizzo & " " & impiantoSolareF.Civico
            eT0.Città.Provincia = impiantoSolareF.Provincia
            impiantoSolareF.Condominio.Edifici.Add(eT0)
        End If
        Dim nAttuale = impiantoSolareF.Condominio.Edifici.NrAppartamenti
        Dim eT = impiantoSolareF.Condominio.Edifici(0)
        ' Growing, e.g. nAttuale 3 and nUnita 5 adds 2 apartments. Each one copies the cadastral
        ' fields of the current last apartment (when there is one) and gets a single room.
        If nAttuale < nUnita Then
            Dim aT As TERMOLOG.Archivi.Contabilizzazione.Appartamento = Nothing

            Dim o = eT.Appartamenti.Count - 1
            If o >= 0 Then
                aT = eT.Appartamenti.Item(o)
            End If
            Dim n = nUnita - nAttuale
            For x As Integer = 1 To n
                Dim aTx = New TERMOLOG.Archivi.Contabilizzazione.Appartamento()
                aTx.Nome = eT.GetNomeNuovo("")

                If o >= 0 Then
                    aTx.Scala = aT.Scala
                    aTx.Interno = aT.Interno
                    aTx.Piano = aT.Piano
                    aTx.Foglio = aT.Foglio
                    aTx.Particella = aT.Particella
                    aTx.CategoriaCatastale = aT.CategoriaCatastale
                End If
                aTx.Ambienti.Add(New TERMOLOG.Archivi.Contabilizzazione.Ambiente())
                aTx.Ambienti.Item(0).Nome = "Ambiente unico"
                aTx.Partecipante = TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_PARTECIPANTE.Partecipa
                eT.Appartamenti.Add(aTx)
            Next
        ElseIf nAttuale > nUnita Then
            Dim n = nAttuale - nUnita
            For x As Integer = 1 To n
                eT.Appartamenti.RemoveAt(0)
                If eT.Appartamenti.Count = 0 Then
                    impiantoSolareF.Condominio.Edifici.Remove(eT)
                    eT = impiantoSolareF.Condominio.Edifici(0)
                End If
            Next
        End If

        ' All apartments of eT are reset to Partecipa first; nAttuale is reused as the last index.
        ' Example: with 6 apartments (last index 5), NonAutorizza 2 marks 5 and 4, and
        ' NonPartecipanti 1 then runs from 5-2=3 to 5-(1+2-1)=3, marking index 3.
        If NUnitaNonPartecipanti > 0 OrElse NUnitaNonAutorizza > 0 Then
            nAttuale = eT.Appartamenti.Count - 1
            For I As Integer = 0 To nAttuale
                eT.Appartamenti(I).Partecipante = TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_PARTECIPANTE.Partecipa
            Next
            If NUnitaNonAutorizza > 0 Then
                For I As Integer = nAttuale To nAttuale - (NUnitaNonAutorizza - 1) Step -1
                    eT.Appartamenti(I).Partecipante = TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_PARTECIPANTE.Si_ma_non_Autorizza
                Next
            End If
            If NUnitaNonPartecipanti > 0 Then
                For I As Integer = nAttuale - NUnitaNonAutorizza To nAttuale - (NUnitaNonPartecipanti + NUnitaNonAutorizza - 1) Step -1
                    eT.Appartamenti(I).Partecipante = TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_PARTECIPANTE.Non
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches the archive for Nome, repopulates the combo and clears MaiCercato. An empty name
    ''' stops with a message before the wait cursor is set, so the cursor is not left changed.
    ''' </summary>
    Private Sub Comune_Cerca(ByVal Nome As String, Optional ByVal soloQuello As Boolean = False)
        On Error Resume Next
        If pEsci Then
            Exit Sub
        End If

        If Nome = "" Then
            MsgBox(My.Resources.Digita_il_nome_del_comune_o_un, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbComune.Focus()
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Dim c As New List(Of String)
        Dim p As New List(Of String)

        ' Fills c with display names and p with the matching extra info, read by position.
        ' soloQuello is passed through unchanged.
        TERMOLOG.Archivi.Elementi.Comune.ComuniDaRicerca_Solari_SqlCE(Nome, c, p, soloQuello)

        cmbComune.BeginUpdate()
        ' Items are cleared even when nothing is found, so an empty result leaves an empty list.
        cmbComune.Items.Clear()
        If c.Count > 0 Then
            For I As Integer = 0 To c.Count - 1
                Dim p0 = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva()
                p0.Text = controlloStringaDaVisualizzare(c(I))
                p0.InfoAggiuntiva = p(I)
                cmbComune.Items.Add(p0)
            Next
        End If
        c = Nothing
        p = Nothing
        cmbComune.EndUpdate()
        cmbComune.DisplayMember = "Text"
        If cmbComune.Items.Count = 0 Then
            MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG EpiX")
            cmbComune.Focus()
        Else
            ' Several matches open the drop-down for the user to choose; exactly one is selected
            ' directly.
            If cmbComune.Items.Count > 1 Then
                cmbComune.DroppedDown = True
            Else
                cmbComune.SelectedIndex = 0
            End If
        End If

        Cursor = Cursors.Default
        ' Set after any search, even one with no results. controllo then relies on
        ' Comune_Esiste_Solari_SqlCE to reject a name that does not exist.
        MaiCercato = False
        mostraControlliEmilia()
    End Sub

    ''' <summary>
    ''' Returns True only when the combo text is not empty, a search has run since MaiCercato was
    ''' set, and the name exists in the archive. On failure it shows a message and focuses the
    ''' combo.
    ''' </summary>
    Public Function controllo() As Boolean
        'controllo del comune
        On Error Resume Next
        controllo = False
        If cmbComune.Text = "" Or MaiCercato Then
            MsgBox(My.Resources.E_necessario_selezionare_il_co, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
            cmbComune.Focus()
            Exit Function
        Else
            If Not TERMOLOG.Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(cmbComune.Text) Then
                MsgBox(My.Resources.Il_comune_che_hai_selezionato_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione0)
                cmbComune.Focus()
                Exit Function
            End If
        End If

        controllo = True

    End Function

    ''' <summary>
    ''' Resets only the municipality (to "Milano", followed by a search), the address and
    ''' description fields, and the three registry controls. Coordinates, flags and combos are left
    ''' as they are.
    ''' </summary>
    Public Sub Reset()
        cmbComune.Text = "Milano"

        Comune_Cerca(cmbComune.Text, False)
        txtIndirizzo.Text = ""
        txtCivico.Text = ""
        txtProgetto.Text = ""
        txtDescrizione.Text = ""

        CtrElementoAnagrafico1.Reset()
        CtrElementoAnagrafico2.Reset()
        CtrElementoAnagrafico3.Reset()
    End Sub

    Private Sub MostraNascondi()
        On Error Resume Next
        ' Extraordinary maintenance is offered only for regulation index 1 together with
        ' intervention-for-regulation index 0.
        chkManutenzioneStraordinaria.Visible = (cmbNormativa.SelectedIndex = 1 AndAlso cmbInterventoPerNorma.SelectedIndex = 0)
    End Sub
    ''' <summary>
    ''' Chooses the regulation from the project date: on or after the cut-off gives index 1,
    ''' otherwise index 0. Province "TN" uses a later cut-off than every other province. Setting the
    ''' index fires cmbNormativa_SelectedIndexChanged.
    ''' </summary>
    Private Sub dataProgetto_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataProgetto.ValueChanged
        On Error Resume Next
        If dataProgetto.Tag = "A" Then Exit Sub

        Dim _data As Date
        If p_Provincia = "TN" Then

            _data = New Date(2022, 10, 1)
        Else
            _data = New Date(2022, 6, 12)
        End If
        If dataProgetto.Value >= _data Then
            cmbNormativa.SelectedIndex = 1
        Else
            cmbNormativa.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbNormativa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNormativa.SelectedIndexChanged
        On Error Resume Next
        ' The intervention-for-regulation choice only applies under regulation index 1.
        Label9.Visible = (cmbNormativa.SelectedIndex = 1)
        cmbInterventoPerNorma.Visible = (cmbNormativa.SelectedIndex = 1)
        MostraNascondi()
        mostraControlliEmilia()
    End Sub
    Private Sub cmbInterventoPerNorma_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInterventoPerNorma.SelectedIndexChanged
        On Error Resume Next
        MostraNascondi()
    End Sub

    Private Sub cmbTipoDiEdificio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoDiEdificio.SelectedIndexChanged
        On Error Resume Next
        ' The unit count is shown for any type above 0; the activity type only for type 2.
        txtNumUnita.Visible = cmbTipoDiEdificio.SelectedIndex > 0
        lblUnita.Visible = cmbTipoDiEdificio.SelectedIndex > 0
        cmbTipoAttività.Visible = cmbTipoDiEdificio.SelectedIndex = 2
        Label4.Visible = cmbTipoDiEdificio.SelectedIndex = 2

        btnCondo.Visible = (cmbTipoDiEdificio.SelectedIndex = 1 AndAlso AvviatoDa = TERMOLOG.Solare.frmSolareFotovoltaico.eAvvio.Interno)
    End Sub

    ''' <summary>
    ''' The three intervention checkboxes act as one choice. Tag "A" on the other two makes their
    ''' handlers return, so the changes made here do not cascade. Unchecking this one checks
    ''' Riqualificazione instead.
    ''' </summary>
    Private Sub btnNuovoEdificio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuovoEdificio.CheckedChanged
        On Error Resume Next
        If btnNuovoEdificio.Tag = "A" Then Exit Sub

        btnRiqualificazione.Tag = "A"
        btnComunita.Tag = "A"
        If btnNuovoEdificio.Checked Then
            btnRiqualificazione.Checked = False
            btnComunita.Checked = False
        Else
            btnRiqualificazione.Checked = True
        End If
        btnRiqualificazione.Tag = ""
        btnComunita.Tag = ""
    End Sub
    ''' <summary>
    ''' Same exclusion scheme; unchecking Riqualificazione checks NuovoEdificio.
    ''' </summary>
    Private Sub btnRiqualificazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRiqualificazione.CheckedChanged
        On Error Resume Next
        If btnRiqualificazione.Tag = "A" Then Exit Sub

        btnNuovoEdificio.Tag = "A"
        btnComunita.Tag = "A"
        If btnRiqualificazione.Checked Then
            btnNuovoEdificio.Checked = False
            btnComunita.Checked = False
        Else
            btnNuovoEdificio.Checked = True
        End If
        btnNuovoEdificio.Tag = ""
        btnComunita.Tag = ""
    End Sub
    ''' <summary>
    ''' Same exclusion scheme; choosing comunita also forces building type 1, and unchecking it
    ''' checks NuovoEdificio.
    ''' </summary>
    Private Sub btnComunita_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComunita.CheckedChanged
        On Error Resume Next
        If btnComunita.Tag = "A" Then Exit Sub

        btnNuovoEdificio.Tag = "A"
        btnRiqualificazione.Tag = "A"
        If btnComunita.Checked Then
            btnNuovoEdificio.Checked = False
            btnRiqualificazione.Checked = False
            cmbTipoDiEdificio.SelectedIndex = 1
        Else
            btnNuovoEdificio.Checked = True
        End If
        btnNuovoEdificio.Tag = ""
        btnRiqualificazione.Tag = ""
    End Sub

#Region "MAPPA"
    Private Sub btnComandiMappa_Indirizzo_Click_1(sender As Object, e As EventArgs) Handles btnComandiMappa_Indirizzo.Click
        On Error Resume Next
        ' Builds a map URL from the municipality and address, and opens it with the default
        ' handler.
        Dim nome = TERMOLOG.Strumenti.google.URLMappa(cmbComune.Text, txtIndirizzo.Text, "")
        Process.Start(nome)
    End Sub

    Private Sub btnComandiMappa_Coordinate_Click_1(sender As Object, e As EventArgs) Handles btnComandiMappa_Coordinate.Click
        'Coordinate
        On Error Resume Next
        Dim d1 As Double
        If IsNumeric(txtCoordinateGISLat.Text) Then
            d1 = CDbl(txtCoordinateGISLat.Text)
        End If
        Dim d2 As Double
        If IsNumeric(txtCoordinateGISLon.Text) Then
            d2 = CDbl(txtCoordinateGISLon.Text)
        End If
        ' A value that is missing or not numeric stays 0. In that case the coordinates are first
        ' read from the municipality archive, then parsed again before the map opens.
        If d1 = 0 OrElse d2 = 0 Then
            btnComandiMappa_LeggiCoordinate.RaiseClick()
            If IsNumeric(txtCoordinateGISLat.Text) Then
                d1 = CDbl(txtCoordinateGISLat.Text)
            End If
            If IsNumeric(txtCoordinateGISLon.Text) Then
                d2 = CDbl(txtCoordinateGISLon.Text)
            End If
        End If
        TERMOLOG.Strumenti.google.Mappa(d1, d2)
    End Sub
    Private Sub btnComandiMappa_LeggiCoordinate_Click(sender As Object, e As EventArgs) Handles btnComandiMappa_LeggiCoordinate.Click
        On Error Resume Next
        Dim c = New TERMOLOG.Archivi.Elementi.Comune()
        ' Loads the municipality record by the combo text, then writes its sessagesimale
        ' coordinates rounded to 6 decimals.
        Call c.RetrieveFromDbSqlCE(cmbComune.Text, TERMOLOG.Strumenti.Programma.Nome_db())
        txtCoordinateGISLat.Text = Math.Round(c.Latitudine_sessagesimale, 6)
        txtCoordinateGISLon.Text = Math.Round(c.Longitudine_sessagesimale, 6)
    End Sub
#End Region

    Private Sub btnComandiMappa_MapSImmagine_Click(sender As Object, e As EventArgs) Handles btnComandiMappa_MapSImmagine.Click
        On Error Resume Next
        ' The maps form is created once and reused, so immaginePronta is attached only once.
        ' Municipality and address are refreshed before each modal show.
        If IsNothing(frmMaps1) Then
            frmMaps1 = New TERMOLOG.Strumenti.frmMaps("copertina_phv.jpg")
            frmMaps1.CaptureMaps = True
            frmMaps1.Civico = ""
            frmMaps1.folder = folderTemp
            AddHandler frmMaps1.aggiorna, AddressOf immaginePronta
        End If
        frmMaps1.Comune = cmbComune.Text
        frmMaps1.Indirizzo = txtIndirizzo.Text
        frmMaps1.ShowDialog()
    End Sub
End Class

End Namespace
