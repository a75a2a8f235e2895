' Event handlers for a personal-record edit control. Changes the user makes reach the
' dataListener, and its DataChanged event sets Modificato. Handlers that fill fields from code
' call SospendiListener first and AttivaListener afterwards, so their writes do not mark the
' record as modified. Other handlers read IsSospeso, so they do nothing while fields are loaded
' from code. The anagrafica object holds the record's image and company flag. The subject combo
' controls which fields are shown, and a 16-character tax code fills in the birth place and birth
' date.
Imports TERMOLOG.Archivi
Imports RensaTra.Comuni
Imports RensaTra.SearchAndEdit

Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports TERMOLOG.Archivi.UIClassiUtili

Namespace Global.TERMOLOG.Archivi
Partial Public Class UcEditAnagrafica
    Inherits EditControlBase

#Region "Funzioni per l'interpretazione del codice fiscale"

    ''' <summary>
    ''' Reads birth data from a 16-character Italian tax code. If the code does not match the
    ''' pattern, the method returns without changing anything.
    ''' </summary>
    Private Sub interpretaCodiceFiscale(ByVal codfisc As String)
        ' The pattern accepts uppercase letters only, so a lowercase code fails and fills nothing.
        Dim regExp As New System.Text.RegularExpressions.Regex("^[A-Z]{6}[0-9]{2}[A-Z][0-9]{2}[A-Z][0-9]{3}[A-Z]$")
        Dim Result As System.Text.RegularExpressions.Match = regExp.Match(codfisc)
        Dim anno As Integer
        Dim mese As Integer
        Dim giorno As Integer

        If Result.Success Then
            'CodiceFiscale valido
            'verfico il comune di nascita:
            Dim catasto As String = codfisc.Substring(11, 4)
            Dim tabella As New TERMOLOG.Archivi.Elementi.Comune
            ' If no municipality has that cadastral code, the birth city fields keep their current
            ' text.
            If tabella.RetrieveFromCatCatastale(catasto, Programma.Nome_db, Nothing) Then
                txtCitta_Nascita.Text = tabella.Nome
                lookupNascita.TextRicerca = tabella.Nome
            End If

            'verifico la data di nascita:
            'anno
            anno = codfisc.Substring(6, 2)
            ' The century pivot is 30. "29" becomes 2029 and "30" becomes 1930.
            If anno < 30 Then anno = anno + 2000 Else anno = anno + 1900

            'mese
            mese = 1
            Select Case codfisc.Substring(8, 1)
                Case "A"
                    mese = 1
                Case "B"
                    mese = 2
                Case "C"
                    mese = 3
                Case "D"
                    mese = 4
                Case "E"
                    mese = 5
                Case "H"
                    mese = 6
                Case "L"
                    mese = 7
                Case "M"
                    mese = 8
                Case "P"
                    mese = 9
                Case "R"
                    mese = 10
                Case "S"
                    mese = 11
                Case "T"
                    mese = 12
            End Select
            ' Day digits come from positions 10 and 11. Values above 31 are reduced by 40, so "45"
            ' gives day 5.
            giorno = codfisc.Substring(9, 2)
            If giorno > 31 Then giorno = giorno - 40
            ' An impossible date, such as day 31 in month "B" or "40", which gives day 0, throws
            ' here. The TextChanged caller runs under On Error Resume Next, so the birth date
            ' simply stays as it was.
            DateNascita.Value = New DateTime(anno, mese, giorno)

        End If
    End Sub
#End Region


    ''' <summary>
    ''' Any change the listener reports marks the whole control as modified. The control and flag
    ''' arguments are ignored.
    ''' </summary>
    Private Sub DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal valoreModificato As Boolean) Handles dataListener.DataChanged
        Modificato = True
    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtNome.KeyDown,
                txtRagioneSociale.KeyDown,
                txtCognome.KeyDown,
                txtPIVA.KeyDown,
                txtCodiceFiscale.KeyDown,
                txtCCIAA.KeyDown,
                txtNote.KeyDown,
                txtIndirizzo_Abitazione.KeyDown,
                txtCivicoAbitazione.KeyDown,
                txtCAP_Abitazione.KeyDown,
                txtTel_Abitazione.KeyDown,
                txtCell_Abitazione.KeyDown,
                txtFax_Abitazione.KeyDown,
                txtStato_Abitazione.KeyDown,
                txtStato_Studio.KeyDown,
                txtFax_Studio.KeyDown,
                txtCell_Studio.KeyDown,
                txtTel_Studio.KeyDown,
                txtCAP_Studio.KeyDown,
                txtCivicoStudio.KeyDown,
                txtIndirizzo_Studio.KeyDown,
                txtSkype.KeyDown,
                txtSito.KeyDown,
                txtEMail.KeyDown,
                txtNrCertificatori.KeyDown
        ' Only key combinations that IsShortcutDaGestire accepts are passed on as shortcut events.
        ' Other keys are typed normally.
        If IsShortcutDaGestire(e) Then
            RaiseKeyDownShortcut(e)
        End If
    End Sub


    Private Sub chkImpresa_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpresa.CheckedChanged
        ' While the listener is suspended, the checkbox is being set from code during loading.
        ' Calling SetImpresa then would act on a value the user did not choose.
        If dataListener.IsSospeso Then Exit Sub

        SetImpresa(chkImpresa.Checked)
    End Sub

    ''' <summary>
    ''' Copies every work-address field into the home-address fields.
    ''' </summary>
    Private Sub LinkCopiaStudio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCopiaStudio.LinkClicked
        txtIndirizzo_Abitazione.Text = txtIndirizzo_Studio.Text
        txtCivicoAbitazione.Text = txtCivicoStudio.Text
        txtTel_Abitazione.Text = txtTel_Studio.Text
        txtCell_Abitazione.Text = txtCell_Studio.Text
        txtFax_Abitazione.Text = txtFax_Studio.Text
        txtStato_Abitazione.Text = txtStato_Studio.Text

        ' The city lookup is set before CAP and province. If setting ID raises ValueChanged, that
        ' handler clears and reloads CAP and province, and the copies on the next lines then put
        ' the source values back.
        lookupAbitazione.ID = lookupStudio.ID
        txtCitta_Abitazione.Text = txtCitta_Studio.Text

        txtCAP_Abitazione.Text = txtCAP_Studio.Text
        txtProvincia_Abitazione.Text = txtProvincia_Studio.Text
    End Sub

    ''' <summary>
    ''' Mirror of LinkCopiaStudio: copies home-address fields into the work-address fields, in the
    ''' same order and for the same reason.
    ''' </summary>
    Private Sub LinkCopiaAbitazione_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCopiaAbitazione.LinkClicked
        txtIndirizzo_Studio.Text = txtIndirizzo_Abitazione.Text
        txtCivicoStudio.Text = txtCivicoAbitazione.Text
        txtTel_Studio.Text = txtTel_Abitazione.Text
        txtCell_Studio.Text = txtCell_Abitazione.Text
        txtFax_Studio.Text = txtFax_Abitazione.Text
        txtStato_Studio.Text = txtStato_Abitazione.Text

        lookupStudio.ID = lookupAbitazione.ID
        txtCitta_Studio.Text = txtCitta_Abitazione.Text

        txtCAP_Studio.Text = txtCAP_Abitazione.Text
        txtProvincia_Studio.Text = txtProvincia_Abitazione.Text
    End Sub

    Private Sub LinkMail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkMail.LinkClicked
        InviaEMail(txtEMail.Text)
    End Sub

    ''' <summary>
    ''' Opens the website only when Programma.ConnessoInternet returns True. When it returns False,
    ''' nothing happens.
    ''' </summary>
    Private Sub LinkSito_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim connesso As Boolean = True
        Dim clientError As String = ""
        If Programma.ConnessoInternet(connesso, clientError) Then
            Try
                If Not String.IsNullOrEmpty(txtSito.Text) Then
                    ' Process.Start hands the text to the shell, which opens it with the default
                    ' handler. A failure is logged rather than shown to the user.
                    System.Diagnostics.Process.Start(txtSito.Text)
                Else
                    MsgBox(My.Resources.Indirizzo_web_non_presente_o_n, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Else

        End If
    End Sub

    Private Sub LinkSkype_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSkype.LinkClicked
        ChiamaSkype(txtSkype.Text)
    End Sub

    Private Sub LinkIndirizzo_Studio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' The street number is added only when both the street and the number are non-empty. For
        ' example, "Via Roma" and "5" give "Via Roma 5".
        Dim indir As String = txtIndirizzo_Studio.Text
        If Not String.IsNullOrEmpty(indir) AndAlso Not String.IsNullOrEmpty(txtCivicoStudio.Text) Then indir += " " + txtCivicoStudio.Text
        ' An Italian city is held in the visible lookup. Otherwise the free-text city box is used.
        If lookupStudio.Visible Then
            CercaIndirizzo(lookupStudio.TextRicerca, indir)
        Else
            CercaIndirizzo(txtCitta_Studio.Text, indir)
        End If
    End Sub

    Private Sub LinkCitta_Studio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCitta_Studio.LinkClicked
        ' Builds the address the same way as the address link, but passes it to MappaCitta.
        Dim indir As String = txtIndirizzo_Studio.Text
        If Not String.IsNullOrEmpty(indir) AndAlso Not String.IsNullOrEmpty(txtCivicoStudio.Text) Then indir += " " + txtCivicoStudio.Text
        If lookupStudio.Visible Then
            MappaCitta(lookupStudio.TextRicerca, indir)
        Else
            MappaCitta(txtCitta_Studio.Text, indir)
        End If
    End Sub

    Private Sub LinkIndirizzo_Abitazione_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Home-address version of the work-address search link, with the same street-and-number
        ' rule.
        Dim indir As String = txtIndirizzo_Abitazione.Text
        If Not String.IsNullOrEmpty(indir) AndAlso Not String.IsNullOrEmpty(txtCivicoAbitazione.Text) Then indir += " " + txtCivicoAbitazione.Text
        If lookupAbitazione.Visible Then
            CercaIndirizzo(lookupAbitazione.TextRicerca, indir)
        Else
            CercaIndirizzo(txtCitta_Abitazione.Text, indir)
        End If
    End Sub

    Private Sub LinkCitta_Abitazione_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCitta_Abitazione.LinkClicked
        ' Home-address version of the work city map link.
        Dim indir As String = txtIndirizzo_Abitazione.Text
        If Not String.IsNullOrEmpty(indir) AndAlso Not String.IsNullOrEmpty(txtCivicoAbitazione.Text) Then indir += " " + txtCivicoAbitazione.Text
        If lookupAbitazione.Visible Then
            MappaCitta(lookupAbitazione.TextRicerca, indir)
        Else
            MappaCitta(txtCitta_Abitazione.Text, indir)
        End If
    End Sub

    Private Sub lookupStudio_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookupStudio.ValueChanged
        ' The listener is suspended so that filling CAP and province from code does not set
        ' Modificato. Resume Next ensures AttivaListener is still reached if a lookup or a field
        ' conversion fails.
        On Error Resume Next
        dataListener.SospendiListener()
        ' The fields are cleared first, so an ID of 0 or a missing municipality row leaves CAP and
        ' province empty.
        txtCAP_Studio.Text = ""
        txtProvincia_Studio.Text = ""

        If lookupStudio.ID > 0 Then
            Dim comune As DataRow = DAComune.GetComuneFromID(nomeDB, lookupStudio.ID)
            If comune IsNot Nothing Then
                txtCAP_Studio.Text = comune("CAP")
                txtProvincia_Studio.Text = DAComune.GetSiglaProvincia(nomeDB, comune("IDProvincia"))
            End If
        End If
        dataListener.AttivaListener()
    End Sub

    Private Sub lookupAbitazione_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookupAbitazione.ValueChanged
        ' Same logic as lookupStudio_ValueChanged, applied to the home-address fields.
        On Error Resume Next
        dataListener.SospendiListener()
        txtCAP_Abitazione.Text = ""
        txtProvincia_Abitazione.Text = ""

        If lookupAbitazione.ID > 0 Then
            Dim comune As DataRow = DAComune.GetComuneFromID(nomeDB, lookupAbitazione.ID)
            If comune IsNot Nothing Then
                txtCAP_Abitazione.Text = comune("CAP")
                txtProvincia_Abitazione.Text = DAComune.GetSiglaProvincia(nomeDB, comune("IDProvincia"))
            End If
        End If
        dataListener.AttivaListener()
    End Sub

    Private Sub txtStato_Abitazione_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStato_Abitazione.Validated
        ' Skipped during loading from code, for the same reason as the company checkbox.
        If dataListener.IsSospeso Then Exit Sub

        ' SetStatoAbitazione receives the text of the home country field.
        SetStatoAbitazione(txtStato_Abitazione.Text)
    End Sub

    Private Sub txtStato_Studio_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStato_Studio.Validated
        ' Work-address counterpart of the home country handler.
        If dataListener.IsSospeso Then Exit Sub

        SetStatoStudio(txtStato_Studio.Text)
    End Sub

    Private Sub chkIT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIT.CheckedChanged
        On Error Resume Next
        ' Checked shows the municipality lookup for birth place. Unchecked shows the free-text box
        ' instead.
        lookupNascita.Visible = chkIT.Checked
        txtCitta_Nascita.Visible = Not chkIT.Checked
    End Sub

    Private Sub panelLaterale_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
                Handles panelLaterale.Paint
        On Error Resume Next
        ' Draws a one-pixel silver line along the panel's left edge. The height is read late-bound
        ' from sender.
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, 0, sender.height - 1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each click collapses or expands the second panel of the main split.
        SplitMAIN.Panel2Collapsed = Not SplitMAIN.Panel2Collapsed
    End Sub


    Private Sub panelAnag_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelAnag.Paint

    End Sub

    Private Sub txtCodiceFiscale_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodiceFiscale.TextChanged
        On Error Resume Next
        With sender
            Dim testo As String = .text
            filtroAlfaNumerico(testo)
            .text = testo
            ' Interpretation runs only when the filtered text is exactly 16 characters long.
            If DirectCast(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text.Length = 16 Then
                interpretaCodiceFiscale(DirectCast(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text)
            End If
        End With
    End Sub

    Private Sub ExpandablePanelAnag_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs)

    End Sub

    Private Sub cmbSoggetto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSoggetto.SelectedIndexChanged
        ' Roles are repopulated before visibility is recalculated, so cmbRuolo holds the new
        ' subject's list by the time it is shown.
        PopolaComboRuoli()
        mostraNascondiCampi()
    End Sub

    ''' <summary>
    ''' Sets field visibility by subject index. Indices 0 and 2 show everything. Indices 3 and 4
    ''' hide only the certifier fields. Indices 1, 6 and 7 keep role, thumbnail and birth data.
    ''' Indices 5 and 8 hide all of these. Any other index, such as -1, leaves visibility unchanged.
    ''' </summary>
    Private Sub mostraNascondiCampi()
        ' Suspending layout groups the many visibility changes into a single relayout at
        ' ResumeLayout.
        panelAnag.SuspendLayout()

        Select Case cmbSoggetto.SelectedIndex
            Case 0
                Label2.Visible = True
                cmbRuolo.Visible = True
                PanelMiniatura.Visible = True
                panelNascita.Visible = True

                cmbTitoloStudio.Visible = True
                lblAlboProfessionale.Visible = True
                cmbAlboProfessionale.Visible = True
                txtNrProfessionale.Visible = True
                lblAlboCertificatori.Visible = True
                cmbAlboCertificatori.Visible = True
                txtNrCertificatori.Visible = True
            Case 1
                Label2.Visible = True
                cmbRuolo.Visible = True
                PanelMiniatura.Visible = True
                panelNascita.Visible = True

                cmbTitoloStudio.Visible = False
                lblAlboProfessionale.Visible = False
                cmbAlboProfessionale.Visible = False
                txtNrProfessionale.Visible = False
                lblAlboCertificatori.Visible = False
                cmbAlboCertificatori.Visible = False
                txtNrCertificatori.Visible = False
            Case 2
                Label2.Visible = True
                cmbRuolo.Visible = True
                PanelMiniatura.Visible = True
                panelNascita.Visible = True

                cmbTitoloStudio.Visible = True
                lblAlboProfessionale.Visible = True
                cmbAlboProfessionale.Visible = True
                txtNrProfessionale.Visible = True
                lblAlboCertificatori.Visible = True
                cmbAlboCertificatori.Visible = True
                txtNrCertificatori.Visible = True
            Case 3 To 4
                Label2.Visible = True
                cmbRuolo.Visible = True
                PanelMiniatura.Visible = True
                panelNascita.Visible = True

                cmbTitoloStudio.Visible = True
                lblAlboProfessionale.Visible = True
                cmbAlboProfessionale.Visible = True
                txtNrProfessionale.Visible = True
                lblAlboCertificatori.Visible = False
                cmbAlboCertificatori.Visible = False
                txtNrCertificatori.Visible = False
            Case 5, 8
                Label2.Visible = False
                cmbRuolo.Visible = False
                PanelMiniatura.Visible = False
                panelNascita.Visible = False

                cmbTitoloStudio.Visible = False
                lblAlboProfessionale.Visible = False
                cmbAlboProfessionale.Visible = False
                txtNrProfessionale.Visible = False
                lblAlboCertificatori.Visible = False
                cmbAlboCertificatori.Visible = False
                txtNrCertificatori.Visible = False

            Case 6, 7
                Label2.Visible = True
                cmbRuolo.Visible = True
                PanelMiniatura.Visible = True
                panelNascita.Visible = True

                cmbTitoloStudio.Visible = False
                lblAlboProfessionale.Visible = False
                cmbAlboProfessionale.Visible = False
                txtNrProfessionale.Visible = False
                lblAlboCertificatori.Visible = False
                cmbAlboCertificatori.Visible = False
                txtNrCertificatori.Visible = False

        End Select

        panelAnag.ResumeLayout()
    End Sub

    Private Sub cmbRuolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRuolo.SelectedIndexChanged
        ' For subject index 2, the role does not drive the company flag.
        If cmbSoggetto.SelectedIndex = 2 Then Exit Sub

        ' Role index 1 sets both the checkbox and the record. Setting Checked raises
        ' chkImpresa_CheckedChanged, which calls SetImpresa unless the listener is suspended.
        chkImpresa.Checked = (cmbRuolo.SelectedIndex = 1)
        anagrafica.Impresa = (cmbRuolo.SelectedIndex = 1)
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDatiUguali.CheckedChanged
        ' When the "same data" box is ticked, the work-address block is hidden. The copy links
        ' appear only when the box is unticked and the record is not a company.
        mostraNascondiStudio(Not sender.checked)
        LinkCopiaAbitazione.Visible = (Not sender.checked AndAlso Not chkImpresa.Checked)
        LinkCopiaStudio.Visible = (Not sender.checked AndAlso Not chkImpresa.Checked)
    End Sub

    ''' <summary>
    ''' The parameter is untyped, so each Visible assignment converts the value late-bound.
    ''' </summary>
    Private Sub mostraNascondiStudio(ByVal mostra)
        txtStato_Studio.Visible = mostra
        lblCitta_Studio.Visible = mostra
        LinkCitta_Studio.Visible = mostra
        panelStudio.Visible = mostra
        panelIndirizzoSt.Visible = mostra
        Panel3.Visible = mostra
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Const titolo = "Ricerca elemento"
        Dim dlgSearch As New Archivi.UcRicercaAnagrafica
        Using frmSearch As New FormSearchAndSelect(titolo, dlgSearch)
            If (frmSearch.ShowDialog() = DialogResult.OK) Then
                anagrafica = New clAnagrafica
                ' Loads the selected record into a fresh object that replaces the current one.
                ' WriteCampiToControllo then redraws every field from it.
                anagrafica.RetrieveFromDbSqlce(frmSearch.IDElemento, False)
                anagrafica.ID = 0 ' Cosi inserisce una ANAGRAFICA nuova
                WriteCampiToControllo()
            End If
        End Using

    End Sub

    Private Sub pctBoxMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctBoxMini.Click
        ' Clicking the thumbnail opens the full preview.
        mostraPanelImage()
    End Sub

    Private Sub mostraPanelCampi()
        pnlAnteprima.Visible = False
        panelAnag.Enabled = True
    End Sub

    ''' <summary>
    ''' The preview shows the name and surname. The field panel is disabled until mostraPanelCampi
    ''' reverses both settings.
    ''' </summary>
    Private Sub mostraPanelImage()
        lblNomeCognome.Text = anagrafica.Nome + " " + anagrafica.Cognome
        pnlAnteprima.Visible = True
        panelAnag.Enabled = False
    End Sub

    Private Sub pctBoxMaxi_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctBoxMaxi.MouseMove
        ' The remove button appears while the pointer is over the large image.
        ' tlAnteprima_MouseMove hides it again.
        btnRimuovi.Visible = True
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        ' The image change does not pass through the listener, so Modificato is set directly.
        anagrafica.Immagine = Nothing
        mostraMiniatura(anagrafica.Immagine)
        Modificato = True
    End Sub

    Private Sub panelAnag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelAnag.Click
        mostraPanelCampi()
    End Sub

    Private Sub pctBoxMaxi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctBoxMaxi.Click
        Dim nomefile = RensaTra.HelperImmagini.HelperImmagini.ChiediFileImmagine("", False)

        ' A cancelled or empty selection returns a path that does not exist, so nothing changes.
        If System.IO.File.Exists(nomefile) Then
            Dim immagine = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(nomefile)
            Dim ms As New System.IO.MemoryStream
            ' The image is re-encoded as JPEG in memory, and the original is disposed once its
            ' bytes are saved. The record then stores only the byte array.
            immagine.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            immagine.Dispose()
            anagrafica.Immagine = ms.ToArray()
            mostraMiniatura(anagrafica.Immagine)
            Modificato = True
        End If
    End Sub

    Private Sub btnChiudiAnteprima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudiAnteprima.Click
        mostraPanelCampi()
    End Sub

    Private Sub tlAnteprima_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tlAnteprima.MouseMove
        ' Moving off the image onto the surrounding layout hides the remove button.
        btnRimuovi.Visible = False
    End Sub

    ''' <summary>
    ''' Phone, fax, cell and CAP fields all share this filter. The text is passed through
    ''' filtroNumerico and written back to the same control.
    ''' </summary>
    Private Sub txtTel_Abitazione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel_Abitazione.TextChanged, _
        txtFax_Studio.TextChanged, txtFax_Abitazione.TextChanged, txtCell_Studio.TextChanged, txtCell_Abitazione.TextChanged, txtCAP_Studio.TextChanged, _
        txtCAP_Abitazione.TextChanged, txtTel_Studio.TextChanged

        With sender
            Dim testo As String = .Text
            filtroNumerico(testo)
            .Text = testo
        End With
    End Sub

End Class
End Namespace
