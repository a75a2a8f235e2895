' Event handlers for the precalculated-structure form: save, delete, duplicate, new and print
' buttons, the library dialog, the type, direction, municipality and limit combos, the alternative
' image, attached documents and keyboard shortcuts. The handlers share state. pModificato and
' dataListener.IsDataChanged together signal unsaved edits, and IDStruttura equal to 0 marks a
' structure not yet stored. The *_CTI fields carry the library dialog's selections from one
' opening to the next. Most input changes end by calling Disegna to refresh the display. On
' loading, the listener is suspended while Mostra fills the controls, and Shown then clears
' pModificato, so only edits the user makes afterwards count as changes.
Imports TERMOLOG.Archivi

Partial Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

    Private Sub butElimina_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butElimina.Click
        ' The form closes only when Elimina reports success; otherwise it stays open on the
        ' current structure.
        If Elimina(True) Then Me.Close()
    End Sub
    Private Sub butDuplica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butDuplica.Click
        Duplica("", "")
    End Sub
    Private Sub butNuovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        ' Nested single-line If: the question is asked only when there are unsaved edits, and
        ' answering No leaves the form untouched; with no edits PreparaPerNuova runs directly.
        If pModificato OrElse dataListener.IsDataChanged Then If MsgBox(My.Resources.Vuoi_abbandonare_la_struttura_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
        PreparaPerNuova()
    End Sub
    Private Sub cmdRegistra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistra.Click
        On Error Resume Next
        ' In the demo version saving is blocked before Struttura_Registra is reached.
        If Strumenti.Programma.VersioneDEMO Then
            Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        ' The form closes only after a successful save, so a failed save keeps the user's input on
        ' screen.
        If Not Struttura_Registra() Then Exit Sub
        Me.Close()
    End Sub
    Private Sub butLibreria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLibreria.Click
        On Error Resume Next
        Dim x As New frmCTI

        If RadioCTI Then x.cmbTipoCalcolo.SelectedIndex = 0 Else x.cmbTipoCalcolo.SelectedIndex = 0

        ' The indices stored from the previous confirmed dialog are pushed back into the dialog,
        ' so it reopens on the last library choice.
        x.cmbTipo.SelectedIndex = cmbTipo_CTI
        x.cmbStruttura.SelectedIndex = cmbStruttura_CTI
        x.cmbSpessore.SelectedIndex = cmbSpessore_CTI
        x.cmbZona.SelectedIndex = cmbZona_CTI
        x.cmbAnno.SelectedIndex = cmbAnno_CTI
        x.cmbStruttura_StruCoibentate.SelectedIndex = cmbStruttura_StruCoibentate_CTI
        x.cmbSpessore_StruCoibentate.SelectedIndex = cmbSpessore_StruCoibentate_CTI

        ' Type index 6 selects the insulated-structures calculation; any other type index uses the
        ' UNITS transmittance calculation, so the dialog shows a computed value before it opens.
        If cmbTipo_CTI = 6 Then x.CalcolaPerStruttureCoibentate() Else x.CalcolaTrasmittanza_UNITS()

        If x.ShowDialog() = Windows.Forms.DialogResult.OK Then

            txtValoreRicavatoDa.Text = x.cmbTipoCalcolo.Text

            ' RadioCTI becomes True only when calculation type index 2 was chosen in the dialog,
            ' and it selects which set of combos is read below.
            RadioCTI = x.cmbTipoCalcolo.SelectedIndex = 2
            If RadioCTI Then
                ' In this branch the type, structure, zone and year come from the R15 combos, the
                ' insulated-structure indices are reset to 0 and cmbSpessore_CTI keeps its
                ' previous value.
                cmbTipo_CTI = x.cmbR15_Tipo.SelectedIndex
                cmbStruttura_CTI = x.cmbR15_Struttura.SelectedIndex
                cmbZona_CTI = x.cmbR15_Zona.SelectedIndex
                cmbAnno_CTI = x.cmbR15_Anno.SelectedIndex
                cmbStruttura_StruCoibentate_CTI = 0
                cmbSpessore_StruCoibentate_CTI = 0
            Else
                cmbTipo_CTI = x.cmbTipo.SelectedIndex
                cmbStruttura_CTI = x.cmbStruttura.SelectedIndex
                cmbSpessore_CTI = x.cmbSpessore.SelectedIndex
                cmbZona_CTI = x.cmbZona.SelectedIndex
                cmbAnno_CTI = x.cmbAnno.SelectedIndex
                cmbStruttura_StruCoibentate_CTI = x.cmbStruttura_StruCoibentate.SelectedIndex
                cmbSpessore_StruCoibentate_CTI = x.cmbSpessore_StruCoibentate.SelectedIndex
            End If

            ' Transmittance, thickness and code are copied only on OK; Cancel leaves the form
            ' values as they were.
            txtValore.TextBox.Value = x.Trasmittanza
            txtSpessore.TextBox.Value = x.Spessore
            txtCodice.Text = x.Codice

            Dim yc As String = calcolaYeC()
            ' A non-empty result from calcolaYeC is appended after a full stop, e.g. source text
            ' "A" and result "B" give "A. B".
            If yc <> "" Then txtValoreRicavatoDa.Text &= ". " & yc

        End If

        ' The dialog is disposed and the form redrawn whatever the dialog result was.
        x.Dispose()

        Disegna()

    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        ' The area panel is hidden first and shown again only for the "cassonetto" type.
        PanelArea.Visible = False

        ' Matching is on the lowercased combo text, so the cases must stay in lowercase to match.
        Select Case cmbTipo.Text.ToLower

            Case "parete"
                cmbDisposizione.Visible = False
                ' The guard avoids setting SelectedIndex on an empty list, which throws an
                ' ArgumentOutOfRangeException.
                If cmbDisposizione.Items.Count > 0 Then cmbDisposizione.SelectedIndex = 0
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE, False, False)
            Case "porta"
                cmbDisposizione.Visible = False
                If cmbDisposizione.Items.Count > 0 Then cmbDisposizione.SelectedIndex = 0
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE, False, False)
            Case "cassonetto"
                cmbDisposizione.Visible = False
                If cmbDisposizione.Items.Count > 0 Then cmbDisposizione.SelectedIndex = 0
                PanelArea.Visible = True
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.CASSONETTO, False, False)
            Case "pavimento"
                cmbDisposizione.Visible = False
                If cmbDisposizione.Items.Count > 0 Then cmbDisposizione.SelectedIndex = 0
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO, False, False)
            Case "soffitto"
                cmbDisposizione.Visible = False
                If cmbDisposizione.Items.Count > 0 Then cmbDisposizione.SelectedIndex = 0
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO, False, False)
            Case "copertura"

                ' For "copertura" the disposition list is rebuilt with its two options between
                ' BeginUpdate and EndUpdate, so the combo repaints once, and the list is made
                ' visible.
                With cmbDisposizione
                    .BeginUpdate()
                    cmbDisposizione.Items.Clear()
                    cmbDisposizione.Items.Add("Orizzontale")
                    cmbDisposizione.Items.Add("Inclinata")
                    .EndUpdate()
                    .SelectedIndex = 0
                    .Visible = True
                End With

                cmbDisposizione.SelectedIndex = 0
                ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA, False, False)
        End Select
        Disegna()
        ' The computation panel is updated after Disegna, once the chosen type has refreshed the
        ' form.
        mostraNascondiPannelloComputo()
    End Sub

    Private Sub RadioStrutturaCompostaEConoscoU_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioStrutturaComposta.CheckedChanged, RadioConoscoU.CheckedChanged
        On Error Resume Next
        ' A Tag of "A" on RadioStrutturaComposta acts as a flag that suppresses this handler while
        ' it is set.
        If RadioStrutturaComposta.Tag = "A" Then Exit Sub
        ' The structure list is filled only the first time composite mode is selected, while the
        ' main-structure combo is still empty.
        If RadioStrutturaComposta.Checked And cmbComposta_StruPrincipale.Items.Count = 0 Then MostraStrutture()
        If RadioStrutturaComposta.Checked Then cmbTipoTransimttanza.SelectedIndex = 0
        Disegna()
        ' DoEvents lets pending messages, such as repaints from Disegna, run before the handler
        ' returns.
        Application.DoEvents()
    End Sub

    Private Sub cmbComposta_StruInclusa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComposta_StruInclusa.SelectedIndexChanged
        On Error Resume Next

        ' CalcolaComposta runs before the selection check, so it also runs when the selection is
        ' cleared to -1.
        CalcolaComposta()

        If cmbComposta_StruInclusa.SelectedIndex = -1 Then Exit Sub
        Dim IDStruttura As Integer
        ' This local IDStruttura hides the form's field of the same name, so loading the included
        ' structure does not change the id of the structure being edited.
        IDStruttura = CType(cmbComposta_StruInclusa.SelectedItem, Archivi.Elementi.Base).Id
        Dim x As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
        x.RetrieveFromId(nomeDb, IDStruttura, False, Nothing)
        txtH.Text = x.Spessore
        ' The height is taken from the included structure's thickness and made read-only, so it
        ' stays tied to that structure.
        txtH.ReadOnly = True

    End Sub

    Private Sub txtL1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtL1.LostFocus
        CalcolaComposta()
    End Sub

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        On Error Resume Next

        If Strumenti.Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If

        ' An id of 0 means the structure has never been stored, so the user must save before a
        ' printout can be made; refusing cancels the print.
        If IDStruttura = 0 Then
            If MsgBox(My.Resources.Prima_di_stampare_è_necessario0 & vbCrLf & My.Resources.Vuoi_salvare_adesso, _
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                If Not Struttura_Registra() Then Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' Pending edits are saved first, so the printout reflects what is on screen; a failed save
        ' cancels the print.
        If pModificato OrElse dataListener.IsDataChanged Then
            If Not Struttura_Registra() Then Exit Sub
        End If


        Cursor = Cursors.WaitCursor

        ' The generated document's path is read from NomeFileFinale after Stampa and reused by
        ' every later step.
        Dim x As New Archivi.Elementi.PrecalcolataPerStampa(VisualizzaComeCERTIFICATORE, IDStruttura, nomeDb, ClGlobal.prog, ClGlobal.folderTemp)
        x.Stampa()
        Dim NomeFile As String = x.NomeFileFinale
        x = Nothing

        '' Applico H&F
        Dim txt As New TXTextControl.TextControl : txt.CreateControl()
        ' The file is loaded into an off-screen TX Text Control, page numbers are added and it is
        ' saved back to the same path, and only after that is the Syncfusion style applied and the
        ' file opened.
        Strumenti.GestoreTxtControl.CaricaFile(txt, NomeFile, True)
        Strumenti.GestoreTxtControl.aggiungiNumeroDiPagina(txt)
        Strumenti.GestoreTxtControl.SalvaFile(txt, NomeFile)
        txt.Dispose()

        Strumenti.GestoreSyncfusion.ApplicaStile(NomeFile)

        Cursor = Cursors.Default
        StampaGenerica.ApriFile(NomeFile, False, False)

    End Sub

    Private Sub txtDescrizione_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus
        On Error Resume Next
        If Not pSetFocus Then Exit Sub

        Dim Q As String = txtNome.Text.ToLower.Trim
        If Q = "" Then Exit Sub

        ' The tests run in order and later matches overwrite earlier ones; for example "soffitto
        ' basso" is set to 2 by the copertura/soffitto test and then to 5 by the "soff" test, and
        ' "portone" gets 3.
        If Q.StartsWith("parete") Or Q.StartsWith("tramezzo") Or Q.StartsWith("muro") Or Q.StartsWith("divisorio") Then cmbTipo.SelectedIndex = 0
        If Q.StartsWith("pavimento") Or Q.StartsWith("solaio") Then cmbTipo.SelectedIndex = 1
        If Q.StartsWith("copertura") Or Q.StartsWith("soffitto") Then cmbTipo.SelectedIndex = 2
        If Q.StartsWith("port") Then cmbTipo.SelectedIndex = 3
        If Q.StartsWith("casson") Then cmbTipo.SelectedIndex = 4
        If Q.StartsWith("soff") Then cmbTipo.SelectedIndex = 5
        ' pSetFocus is cleared only after a non-blank name, so the type is guessed from the name
        ' just once; a blank name returns earlier and leaves the guess available.
        If txtNome.Text <> "" Then pSetFocus = False
    End Sub

    Private Sub Checkprf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkprf.CheckedChanged
        ' The checkbox is tinted light green while checked and transparent otherwise.
        Checkprf.BackColor = IIf(Checkprf.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Color.Transparent)
    End Sub

    Private Sub cmbComposta_StruPrincipale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComposta_StruPrincipale.SelectedIndexChanged
        On Error Resume Next

        If cmbComposta_StruPrincipale.SelectedIndex = -1 Then Exit Sub
        Dim IDStruttura As Integer
        ' This local IDStruttura hides the form field, and the main structure's thickness becomes
        ' the form's thickness value.
        IDStruttura = CType(cmbComposta_StruPrincipale.SelectedItem, Archivi.Elementi.Base).Id


        Dim x As New Archivi.Elementi.Opaca(ClGlobal.prog, ClGlobal.folderTemp)
        x.RetrieveFromId(nomeDb, IDStruttura, False, Nothing)
        txtSpessore.TextBox.Value = x.Spessore

    End Sub

    Private Sub cmbAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnno.SelectedIndexChanged
        On Error Resume Next
        Disegna()
    End Sub

    Private Sub cmbLimiti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimiti.SelectedIndexChanged
        On Error Resume Next
        Controllo_Comune_Limiti()
        Disegna()
    End Sub

    Private Sub cmbComune_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComune.SelectedIndexChanged
        On Error Resume Next

        ' The zone index is updated from the municipality before the limits are checked, so the
        ' check and the redraw use the new zone.
        AggiornaIndiceZonaComune()


        Controllo_Comune_Limiti()

        Disegna()
    End Sub
    Private Sub cmbComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbComune.KeyDown
        ' Enter in the municipality combo starts a search.
        If e.KeyCode = Windows.Forms.Keys.Enter Then CercaComune(False)
    End Sub

    Private Sub chkTrasmittanza_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrasmittanza.CheckedChanged
        On Error Resume Next

        ' The limit-U panel is rearranged before the redraw.
        SistemaPannelloUlimite()
        Disegna()

        ' The U-prima fields follow Checked here, and in the handler below they are enabled only
        ' while the check is both enabled and checked.
        txtboxUprima.Enabled = chkTrasmittanza.Checked
        LabelUprima.Enabled = chkTrasmittanza.Checked
        LabelUPrimaW.Enabled = chkTrasmittanza.Checked
    End Sub

    Private Sub chkTrasmittanza_EnabledChanged(sender As Object, e As EventArgs) Handles chkTrasmittanza.EnabledChanged
        ' When the checkbox is disabled, e.g. for the unheated-zone direction, the U-prima fields
        ' are disabled even if the box is still checked.
        txtboxUprima.Enabled = chkTrasmittanza.Enabled AndAlso chkTrasmittanza.Checked
        LabelUprima.Enabled = chkTrasmittanza.Enabled AndAlso chkTrasmittanza.Checked
        LabelUPrimaW.Enabled = chkTrasmittanza.Enabled AndAlso chkTrasmittanza.Checked
    End Sub

    Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAdv1.SelectedIndexChanged

        On Error Resume Next
        ' The title combines type, name and direction, e.g. "Parete: Muro [verso: X]", and is
        ' refreshed on every tab change.
        Me.Text = cmbTipo.Text & ": " & txtNome.Text & " [verso: " & cmbDisperdeVerso.Text & "]"

        AggiornaPannelloU()

        ' Documents are loaded only when their tab is selected.
        If TabControlAdv1.SelectedTab Is TabPageAdv4 Then Documenti_Mostra()
    End Sub

    Private Sub btnColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColore.Click
        ' Attiva la box colora
        On Error Resume Next

        Using objColorDialog As New ColorDialog
            ' The dialog opens on the button's current colour, and only OK changes it and marks
            ' the form modified; Using disposes the dialog in both cases.
            objColorDialog.Color = btnColore.BackColor
            Dim result As DialogResult = objColorDialog.ShowDialog
            If result = DialogResult.OK Then
                btnColore.BackColor = objColorDialog.Color
                pModificato = True
            End If
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMinimoNormativo.Click
        On Error Resume Next
        ' A newly created Precalcolata supplies Ulimite as the regulatory minimum, and its value
        ' replaces the transmittance and records "Minimo normativo" as its source.
        Dim x As New Archivi.Elementi.Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        txtValore.TextBox.Value = x.Ulimite
        x = Nothing
        pModificato = True
        txtValoreRicavatoDa.Text = My.Resources.Minimo_normativo
    End Sub

    Private Sub cmbDisperdeVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        On Error Resume Next
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then

            ' Unchecking here also raises CheckedChanged, which disables the U-prima fields along
            ' with the checkbox.
            chkTrasmittanza.Enabled = False : chkTrasmittanza.Checked = False
        Else
            chkTrasmittanza.Enabled = True
        End If

        ' The floor group box is shown and enabled only for the ground direction, and hidden and
        ' disabled for every other direction.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.TERRENO Then
            GroupBoxPavimento_btrg.Show()
            GroupBoxPavimento_btrg.Enabled = True
        Else
            GroupBoxPavimento_btrg.Hide()
            GroupBoxPavimento_btrg.Enabled = False
        End If

        Disegna()
        SistemaPanelDatiGenerali()
    End Sub

    Private Sub cmbAmbienteConfinante_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbienteConfinante_11300.SelectedIndexChanged

        On Error Resume Next
        ' Each adjoining-environment index sets a fixed coefficient formatted with two decimals:
        ' indices 0 and 1 give 0.45, index 2 gives 0.8, and any other index leaves the text
        ' unchanged.
        Select Case cmbAmbienteConfinante_11300.SelectedIndex
            Case 0 '' locali non riscaldati con area disperdente minore o uguale a 8 m2
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 1 '' locali non riscaldati solo verso altro alloggio
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 2 ''  altri ambienti non riscaldati
                txtBtrg_11300.Text = Format(0.8, "#,##0.00")

        End Select


        SistemaPannelloUlimite()
        Disegna()
    End Sub

    Private Sub txtValore_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValore.TextChanged, txtU0.TextChanged
        Disegna()
    End Sub

    Private Sub ButLucchetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto.Click
        ' sender is used late-bound; flipping Checked here raises the CheckedChanged handler
        ' below.
        sender.checked = Not (sender.checked)
    End Sub

    Private Sub ButLucchetto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto.CheckedChanged
        ' Unlocking shows the warning each time and enables the direction combo; locking disables
        ' it again, so the direction changes only after an explicit unlock.
        If sender.Checked Then
            sender.Image = My.Resources.unlock_16
            MsgBox("Attenzione! La modifica del verso di dispersione provoca la modifica delle" & " adduttanze e della trasmittanza termica dell’elemento, delle eventuali verifiche di legge " & _
                   "e delle condizioni al contorno. Si consiglia di ricontrollare la correttezza dell’intero involucro.", MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbDisperdeVerso.Enabled = True

        Else
            sender.Image = My.Resources.lock_16
            cmbDisperdeVerso.Enabled = False
        End If
    End Sub

    Private Sub Documenti_Salva()
        On Error Resume Next
        ' Without the documents control nothing is stored; otherwise documents are saved under the
        ' form's database and IDStruttura, so they need the structure's id to be current.
        If CtrDocs1 Is Nothing Then Exit Sub
        CtrDocs1.NomeDB = nomeDb
        CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_PRECALCOLATE
        CtrDocs1.IdElemento = IDStruttura
        CtrDocs1.Registra()
    End Sub

    Private Sub Immagine_Chiedi()

        On Error Resume Next
        Dim NomeFile As String = Strumenti.Programma.ChiediFileImmagine("", True)
        ' An empty name means the choice was cancelled, and the image and modified flag stay as
        ' they were.
        If NomeFile = "" Then Exit Sub

        txtImmagineAlternativa.Text = NomeFile
        Immagine_Anteprima(NomeFile)

        pModificato = True

    End Sub

    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        ' A missing file shows the default cover image; DXF and DWG drawings are first rendered to
        ' a preview image sized to the picture box.
        If System.IO.File.Exists(nome) Then
            pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then
                Dim NomeFileImmagine As String = Strumenti.Immagini.AnteprimaDXFDWG(pctImmagine.Width, pctImmagine.Height, nome)
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(NomeFileImmagine)
            Else
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(nome)
            End If
        Else
            pctImmagine.Image = Archivi.My.Resources.copertina
        End If

    End Sub
    Private Sub pctImmagine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint
        On Error Resume Next
        ' The border is drawn one pixel inside the client size because DrawRectangle covers width
        ' plus one pixels.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagine.ClientSize.Width - 1, pctImmagine.ClientSize.Height - 1)
    End Sub

    Private Sub pctImmagine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctImmagine.Click
        Immagine_Chiedi()
    End Sub

    Private Sub btnModificaImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaImg.Click
        On Error Resume Next
        If System.IO.File.Exists(txtImmagineAlternativa.Text) Then
            ' The image opens in its associated program, and the form is marked modified even if
            ' the file is not changed there.
            System.Diagnostics.Process.Start(txtImmagineAlternativa.Text)
            pModificato = True
        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If

    End Sub

    Private Sub btnCancellaImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancellaImg.Click
        ' Clearing the path and picture marks the form modified, so the removal is stored on the
        ' next save.
        txtImmagineAlternativa.Text = ""
        pctImmagine.Image = Nothing
        pModificato = True

    End Sub

    Private Sub btnScegliImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScegliImg.Click
        Immagine_Chiedi()
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtH.KeyPress, txtd.KeyPress, txtL3.KeyPress, txtL2.KeyPress, txtL1.KeyPress, txtArea.KeyPress, txtB.KeyPress
        ' Setting Handled to True rejects the key; the decimal separator comes from the program
        ' setting, trimmed and taken as a single character.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CType(Trim(Strumenti.Programma.Sep_Dec()), Char))
    End Sub
    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtU.KeyPress
        ' The transmittance box uses the variant that also accepts a minus sign.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CType(Trim(Strumenti.Programma.Sep_Dec()), Char))
    End Sub

    Private Sub frm_Precalcolate_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        txtNome.Focus()
    End Sub
    Private Sub frm_Precalcolate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The data listener is suspended while Mostra fills the controls, so loading does not
        ' register as user edits, and it is resumed at the end.
        dataListener.SospendiListener()
        Mostra()
        If Not ClGlobal.prog Is Nothing Then
            ' In certification-only mode the composite-structure panel and CheckBoxX1 are hidden.
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                PanelStrutturaComposta.Visible = False
                CheckBoxX1.Visible = False
            End If
        End If
        dataListener.AttivaListener()
    End Sub
    Private Sub frm_Precalcolate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyCode 13 is Enter and counts only when Shift or Control is the sole modifier held, and
        ' then it triggers the save button.
        If e.KeyCode = 13 And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then cmdRegistra.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        ' KeyCode 27 is Escape, which closes the form with a Cancel result.
        If e.KeyCode = 27 Then Me.DialogResult = Windows.Forms.DialogResult.Cancel : Me.Close()
    End Sub

    Private Sub frm_Precalcolate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' pModificato is reset after loading, because handlers that run during Mostra set it.
        pModificato = False
        txtNome.Focus()

        SistemaPanelDatiGenerali()

        '' Se DevoMigliorare allora scrivo in fondo _MIGLIORATA
        If DevoMigliorare Then txtNome.Text &= " " & My.Resources._MIGLIORATA : IDStruttura = 0


    End Sub

End Class
