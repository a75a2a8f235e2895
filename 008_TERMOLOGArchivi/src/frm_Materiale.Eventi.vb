' Event handlers for the material-editing form. They filter numeric input, show or hide fields by
' the selected combo values, and set the shared pModificato flag on edits. Fill and colour changes
' redraw the preview through Materiale_DisegnaRiempimento, and the linked-document list is loaded
' from and written to either the archive database or the current report database, keyed by
' IDMateriale. Closing with OK and cloud sharing both run only after Materiale_Registra succeeds.
' With Option Compare Text, plain string comparisons in this file ignore case.
Option Compare Text
Imports TERMOLOG.Archivi.Elementi
Imports System.IO
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Partial Public Class frm_Materiale
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Shared key filter for every numeric text box. Decimali.txtNumbersWithDecimalOnly gets the
    ''' typed key, the box's current text and the decimal-separator character, and setting Handled
    ''' to True discards the keystroke. If any step raises an error, Handled stays False and the key
    ''' is accepted.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
   txtAdduttanza.KeyPress, txtCosto.KeyPress, txtLambda.KeyPress, txtM.KeyPress, _
   txtLambdaM.KeyPress, txtDeltaU.KeyPress, txtDeltaA.KeyPress, txtRo.KeyPress, _
   txtMuU.KeyPress, txtMuA.KeyPress, TXTmu.KeyPress, txtRig.KeyPress
        On Error Resume Next
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))
    End Sub


    ''' <summary>
    ''' The category name is checked for the single value "adduttanza" to turn the dependent fields
    ''' off; every other category turns them back on. The fill colour then follows the category
    ''' index, so with no selection SetcoloreFill receives -1.
    ''' </summary>
    Private Sub cmbcategoria_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCategoria.SelectedIndexChanged
        On Error Resume Next

        If cmbCategoria.Text.ToLower = "adduttanza" Then
            abilitaDisabilita(False)
        Else
            abilitaDisabilita(True)
        End If

        SetcoloreFill(CShort(cmbCategoria.SelectedIndex))

        pModificato = True
        txtNome.Focus()
    End Sub

    Private Sub cmbRiempimento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRiempimento.SelectedIndexChanged
        On Error Resume Next
        ' While pEsci is set, the handler neither marks the form modified nor redraws, so changes
        ' made under that flag stay silent.
        If pEsci Then Exit Sub
        pModificato = True
        ' The symbol picker is usable only when the fill type at index 8 is selected.
        cmbSimbolo.Enabled = cmbRiempimento.SelectedIndex = 8
        Materiale_DisegnaRiempimento(True)
    End Sub

    Private Sub txtLambdaM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLambdaM.TextChanged
        ' Both lambda inputs feed aggiornaLambda, so the derived value is recomputed whichever one
        ' is edited.
        aggiornaLambda()
    End Sub

    Private Sub txtm_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtM.TextChanged
        aggiornaLambda()
    End Sub

    ''' <summary>
    ''' Index 1 shows the two Mu boxes and their labels and hides the two Delta boxes. Any other
    ''' index, including -1, does the reverse, so exactly one of the two sets is visible.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        Dim v As Boolean
        v = CBool(ComboBox1.SelectedIndex = 1)
        Label41.Visible = v
        Label37.Visible = v
        Label40.Visible = v
        Label38.Visible = v
        txtMuA.Visible = v
        txtMuU.Visible = v

        v = Not v
        Label5.Visible = v
        Label12.Visible = v
        Label6.Visible = v
        Label14.Visible = v
        txtDeltaA.Visible = v
        txtDeltaU.Visible = v
    End Sub

    Private Sub cmdRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistra.Click
        On Error Resume Next
        ' The dialog closes with OK only when saving reports success; otherwise the form stays
        ' open for corrections.
        If Materiale_Registra() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub


    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Call Nuovo()
        txtNome.Focus()
    End Sub

    Private Sub butElimina_Click(sender As Object, e As EventArgs) Handles butElimina.Click
        Elimina()
    End Sub
    Private Sub butStampa_Click(sender As Object, e As EventArgs) Handles butStampa.Click
        Call Stampa()
    End Sub
    ''' <summary>
    ''' Duplica runs first, then the form rereads and shows whatever IDMateriale holds. DoEvents
    ''' lets pending UI messages finish before the fields and the fill preview are rebuilt.
    ''' </summary>
    Private Sub butDuplica_Click1(sender As Object, e As EventArgs) Handles butDuplica.Click
        Call Duplica()

        'Basta rileggere l'elemento appena duplicato
        Call inizializzaMateriale(IDMateriale)
        Application.DoEvents()
        Materiale_Mostra(IDMateriale)
        Materiale_DisegnaRiempimento(True)
    End Sub

    Private Sub butAggiornaRelazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAggiornaRelazione.Click
        AggiornaMaterialiRelazione(folderTemp)
    End Sub

    Private Sub cmbSimbolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSimbolo.SelectedIndexChanged
        If pEsci Then Exit Sub
        pModificato = True
        Materiale_DisegnaRiempimento(True)
    End Sub

    ''' <summary>
    ''' Shared so it can run without a form instance. After confirmation, the count returned by
    ''' AggiornaRelazioneConMateriali picks the message: 0 gives "none found", 1 the singular text,
    ''' and for example 3 gives "Ho aggiunto 3 materiali".
    ''' </summary>
    Public Shared Sub AggiornaMaterialiRelazione(ByVal LafolderTemp As String)
        On Error Resume Next
        If MsgBox("Desideri aggiungere al file corrente i materiali nuovi presenti nell'archivio generale?", vbYesNo + vbInformation, "TERMOLOG") = vbYes Then
            Dim Cont As Integer
            Cont = clCollezioneMateriali.AggiornaRelazioneConMateriali(True, LafolderTemp, False, 0)
            If Cont = 0 Then
                MsgBox("Non ho trovato materiali da aggiungere", MsgBoxStyle.Information, "TERMOLOG")
            ElseIf Cont = 1 Then
                MsgBox("Ho aggiunto un materiale", MsgBoxStyle.Information, "TERMOLOG")
            Else
                MsgBox(String.Format("Ho aggiunto {0} materiali", Cont.ToString), MsgBoxStyle.Information, "TERMOLOG")
            End If
        End If
    End Sub
    ' '----------------------- Documenti
    Private Sub Documenti_Salva()
        ' Rebuilds a Documenti collection from the list rows (Text is the display name, Tag the
        ' full path) and writes it for this material. A material with IDMateriale 0 has nothing
        ' written.
        On Error Resume Next
        If IDMateriale = 0 Then Exit Sub

        On Error Resume Next
        Dim COLL As New Documenti

        Dim l As ListViewItem
        For Each l In lstDocs.Items
            Dim x As New Documento(CStr(l.Tag), l.Text)
            COLL.Add(x)
        Next

        ' LavoroSuArchivio picks the target: the general archive database, or the database of the
        ' current report located through folderTemp.
        If LavoroSuArchivio Then
            COLL.writeFromDB(Strumenti.Programma.Nome_db, CInt(IDMateriale), Documenti.E_ELEMENTO.E_MATERIALI)
        Else
            COLL.writeFromDB(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), CInt(IDMateriale), Documenti.E_ELEMENTO.E_MATERIALI)
        End If

    End Sub
    ''' <summary>
    ''' Toolbar and list are enabled exactly when cmdRegistra is, so documents can't be edited where
    ''' saving is disabled. With IDMateriale 0 the method returns before Clear, leaving any existing
    ''' rows untouched.
    ''' </summary>
    Private Sub Documenti_Mostra()
        On Error Resume Next

        ToolStripDocumenti.Enabled = cmdRegistra.Enabled
        lstDocs.Enabled = cmdRegistra.Enabled
        ToolStripDocumenti.Renderer = New MyRendererToolbarPiatta

        If IDMateriale = 0 Then Exit Sub

        On Error Resume Next

        ' BeginUpdate and EndUpdate bracket the refill so the list repaints once rather than once
        ' per added row.
        lstDocs.BeginUpdate()
        lstDocs.Items.Clear()
        Dim COLL As New Documenti
        If LavoroSuArchivio Then
            COLL.readFromDB(Strumenti.Programma.Nome_db, CInt(IDMateriale), Documenti.E_ELEMENTO.E_MATERIALI)
        Else
            COLL.readFromDB(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), CInt(IDMateriale), Documenti.E_ELEMENTO.E_MATERIALI)
        End If
        ' Each row stores the full path in Tag and the folder as a sub-item. Documenti_Salva and
        ' btnDocModifica_Click read that same Tag.
        For Each x As Documento In COLL
            Dim nuovo As New ListViewItem
            nuovo.Text = x.Nome
            nuovo.SubItems.Add(Path.GetDirectoryName(x.NomeFile))
            nuovo.Tag = x.NomeFile
            lstDocs.Items.Add(nuovo)
        Next
        lstDocs.EndUpdate()

    End Sub

    ''' <summary>
    ''' Only the first selected row is used, and its file is opened with the shell's default program
    ''' only if it still exists on disk.
    ''' </summary>
    Private Sub btnDocModifica_Click(sender As Object, e As EventArgs) Handles btnDocModifica.Click
        On Error Resume Next
        If lstDocs.SelectedItems.Count = 0 Then Exit Sub
        Dim aa As String = CStr(lstDocs.SelectedItems.Item(0).Tag)
        If File.Exists(aa) Then
            Process.Start(aa)
        End If
    End Sub

    Private Sub btnDocElimina_Click(sender As Object, e As EventArgs) Handles btnDocElimina.Click
        On Error Resume Next
        If lstDocs.SelectedItems.Count = 0 Then Exit Sub
        ' Removal affects only the list; Documenti_Salva is what writes the list to the database.
        If MsgBox(My.Resources.Resources.Elimino_il_riferimento_al_file & lstDocs.SelectedItems.Item(0).Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        lstDocs.SelectedItems.Item(0).Remove()
    End Sub

    Private Sub btnDocNuovo_Click(sender As Object, e As EventArgs) Handles btnDocNuovo.Click
        On Error Resume Next
        Dim NomePNG As String
        ' An empty result means the file dialog was cancelled, so nothing is added.
        NomePNG = Programma.ChiediFile("", "File (*.*)|*.*", "")
        If NomePNG = "" Then Exit Sub
        Dim nuovo As New ListViewItem
        ' New rows use the same layout as loaded ones: file name as text, folder as sub-item, full
        ' path in Tag.
        nuovo.Text = Path.GetFileName(NomePNG)
        nuovo.SubItems.Add(Path.GetDirectoryName(NomePNG))
        nuovo.Tag = NomePNG
        lstDocs.Items.Add(nuovo)
        nuovo.Selected = True
        nuovo.EnsureVisible()
    End Sub

    Private Sub lstDocs_DoubleClick(sender As Object, e As EventArgs) Handles lstDocs.DoubleClick
        ' Double-click reuses the open-file logic of the modify button.
        btnDocModifica.PerformClick()
    End Sub
    ' '----------------------- 

    'Elementi grafici
    Private Sub pctImmagine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint
        On Error Resume Next
        ' Width-1 and Height-1 keep the border inside the box: a 100-pixel-wide box gets edges at
        ' x=0 and x=99, since DrawRectangle covers width+1 pixels.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagine.Bounds.Width - 1, pctImmagine.Bounds.Height - 1)
    End Sub
    Private Sub Picture1_Paint(sender As Object, e As PaintEventArgs)
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Picture1.Bounds.Width - 1, Picture1.Bounds.Height - 1)
    End Sub
    Private Sub PicColore_Paint(sender As Object, e As PaintEventArgs) Handles PicColore.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PicColore.Bounds.Width - 1, PicColore.Bounds.Height - 1)
    End Sub
    Private Sub PicColore3_Paint(sender As Object, e As PaintEventArgs) Handles PicColore3.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PicColore3.Bounds.Width - 1, PicColore3.Bounds.Height - 1)
    End Sub

    ''' <summary>
    ''' The colour dialog starts from the current swatch. Only OK updates the colour, redraws and
    ''' marks the form modified. LinkLabel2 loads the gradient colour into this swatch.
    ''' </summary>
    Private Sub PicColore_Click(sender As Object, e As EventArgs) Handles PicColore.Click
        On Error Resume Next
        CommonDialog1Color.Color = PicColore.BackColor
        If CommonDialog1Color.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PicColore.BackColor = CommonDialog1Color.Color
            Materiale_DisegnaRiempimento(True)
            pModificato = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the fill colour, which LinkLabel2 loads into PicColore3.
    ''' </summary>
    Private Sub PicColore3_Click(sender As Object, e As EventArgs) Handles PicColore3.Click
        On Error Resume Next
        CommonDialog1Color.Color = PicColore3.BackColor
        If CommonDialog1Color.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PicColore3.BackColor = CommonDialog1Color.Color
            Materiale_DisegnaRiempimento(True)
            pModificato = True
        End If
    End Sub


    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        ' The window caption is the resource prefix plus the current name, refreshed on every
        ' keystroke.
        Text = My.Resources.Resources.Parametri_del_materiale & txtNome.Text
    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        On Error Resume Next
        Call Globale.ImportaDaArchiviMDB()
    End Sub
    Private Sub btnModificaImg_Click(sender As Object, e As EventArgs) Handles btnModificaImg.Click
        On Error Resume Next
        ' The form is flagged as modified even when the image is only opened for viewing.
        pModificato = True
        If File.Exists(txtImmagineAlternativa.Text) = True Then
            Process.Start(txtImmagineAlternativa.Text)
        Else
            MsgBox(My.Resources.Resources.Il_file_richiesto_non_esiste0, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
        End If
    End Sub
    Private Sub btnCancellaImg_Click(sender As Object, e As EventArgs) Handles btnCancellaImg.Click
        ' Clearing the path also empties the preview, so the two stay consistent.
        pModificato = True
        txtImmagineAlternativa.Text = ""
        pctImmagine.Image = Nothing
    End Sub
    Private Sub btnScegliImg_Click(sender As Object, e As EventArgs) Handles btnScegliImg.Click
        Call Immagine_Chiedi()
    End Sub

    Private Sub chkRivestimento_CheckedChanged(sender As Object, e As EventArgs) Handles chkRivestimento.CheckedChanged
        cmbDistanzaProduzione.Enabled = chkRivestimento.Checked
    End Sub

    Private Sub chkRiciclato_CheckedChanged(sender As Object, e As EventArgs) Handles chkRiciclato.CheckedChanged
        PanelRiciclato.Enabled = chkRiciclato.Checked
    End Sub

    Private Sub chkRiciclabile_CheckedChanged(sender As Object, e As EventArgs) Handles chkRiciclabile.CheckedChanged
        PanelRiciclabile.Enabled = chkRiciclabile.Checked
    End Sub

    Private Sub Panel5_Resize(sender As Object, e As EventArgs) Handles PanelWait.Resize
        ' Centres the inner panel: an outer width of 400 with an inner width of 100 gives Left =
        ' 200 - 50 = 150.
        PanelDentroWait.Left = CInt((PanelWait.Width / 2) - (PanelDentroWait.Width / 2))
        PanelDentroWait.Top = CInt((PanelWait.Height / 2) - (PanelDentroWait.Height / 2))
    End Sub
    Private Sub ChkPreferito_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPreferito.CheckedChanged
        On Error Resume Next
        If ChkPreferito.Checked Then
            ChkPreferito.Image = My.Resources.Resources.FavoriteStar_16x16
        Else
            ChkPreferito.Image = My.Resources.Resources.NOFavoriteStar_16x16
        End If
    End Sub

    ''' <summary>
    ''' An empty name means the picker was cancelled, so the previous path and preview are kept.
    ''' </summary>
    Private Sub Immagine_Chiedi()
        On Error Resume Next
        Dim nomeFile As String = Programma.ChiediFileImmagine("", False)
        If nomeFile <> "" Then
            txtImmagineAlternativa.Text = nomeFile
            Immagine_Anteprima(nomeFile)
        End If
    End Sub

    ''' <summary>
    ''' An empty name clears the preview. A name starting with "http" is first downloaded into the
    ''' images folder under its own file name and then treated as a local path.
    ''' </summary>
    Private Sub Immagine_Anteprima(ByVal nomeImmagine As String)
        On Error Resume Next
        If nomeImmagine = "" Then
            pctImmagine.Image = Nothing
        Else
            If nomeImmagine.ToLower.StartsWith("http") Then
                Dim locale As String = Path.GetFileName(nomeImmagine)
                locale = Path.Combine(Programma.Folder_Immagini(), locale)
                If File.Exists(locale) Then
                    ' The old copy is deleted first because DownloadFile with no overwrite
                    ' argument fails when the target already exists.
                    File.Delete(locale)
                End If
                My.Computer.Network.DownloadFile(Replace(nomeImmagine, "\", "/"), locale)
                Dim sr As New StreamReader(Path.Combine(ClGlobal.folderTemp, locale))
                Dim xr As New Xml.XmlTextReader(sr)
                ' Setting XmlResolver to Nothing stops the reader from fetching external resources
                ' named in the downloaded file.
                xr.XmlResolver = Nothing
                Dim trovato As Boolean = False
                While xr.Read()
                    If xr.Name = "head" Then
                        trovato = True
                        Exit While
                    End If
                End While
                xr.Close()
                sr.Close()
                ' A file containing an element named "head" is taken to be a web page rather than
                ' an image and is deleted, so the existence check below finds nothing to load.
                If trovato Then
                    File.Delete(locale)
                End If
                nomeImmagine = locale
            End If
            ' A missing file is retried relative to Folder_ImmaginiPonti. If neither exists, the
            ' picture box keeps its previous image.
            If File.Exists(nomeImmagine) Then
                pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
            Else
                Dim alternativo As String = Path.Combine(Programma.Folder_ImmaginiPonti(), nomeImmagine)
                If File.Exists(alternativo) Then
                    pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
                    pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(alternativo)
                End If
            End If
        End If
    End Sub

    Private Sub pctImmagine_Click(sender As Object, e As EventArgs) Handles pctImmagine.Click
        ' Clicking the preview marks the form modified even if the picker is then cancelled.
        pModificato = True
        Call Immagine_Chiedi()
    End Sub

    ''' <summary>
    ''' Deletes any leftover upload file, then saves the material. Only after a successful save does
    ''' it reload the material from Nome_db() by IDMateriale and build the upload. Protected
    ''' materials are refused with a message.
    ''' </summary>
    Private Sub Condividi()
        On Error Resume Next

        Dim alm As String = Path.Combine(Folder_Temp2(), "upload_elemento.xml")
        If File.Exists(alm) Then
            File.Delete(alm)
        End If
        If Materiale_Registra() = True Then
            Dim cgc As New Materiale
            cgc.RetrieveFromId(Nome_db(), CInt(IDMateriale), False)
            If cgc.Protetto Then
                MsgBox(My.Resources.Resources.I_materiali_di_archivio_che_so, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Exit Sub
            End If

            ' Closing the XML writer inside the Using block flushes it, so ReadAllText below reads
            ' the complete document as the upload payload.
            Using stm As New StreamWriter(alm)
                Dim xtw As New Xml.XmlTextWriter(stm)
                cgc.WriteXml(xtw)
                xtw.Close()
            End Using

            Dim cc As String = cgc.Nome
            Dim cGUID As String = cgc.GUID
            Dim cNote As String = cgc.Note
            Dim ct As String = File.ReadAllText(alm)
            Dim tipo As String = "MATERIALE"
            Dim cImmagine As String = cgc.Immagine
            Dim ncart As String = ""

            ' The remote folder comes from the category: category "Isolanti" gives
            ' "Materiali/Isolanti".
            ncart = "Materiali/" & cgc.Categoria

            ' When Immagine names an existing file, the image is sent as an encoded string;
            ' otherwise the stored value is passed unchanged.
            If File.Exists(cImmagine) = True Then
                cImmagine = Strumenti.Immagini.EncodeImage(Strumenti.Immagini.CaricaImmagine(cImmagine))
            End If

            Dim ml, px As String, ricorda As Boolean, sbl, sta, lttm, lstlic As String
            ' Login data comes from the stored cloud settings. Without both email and password,
            ' the user is told and nothing is uploaded.
            Call Strumenti.Abilitazione.Cloud_CaricaInfoLogin(ml, px, ricorda, sbl, sta, lttm, lstlic, "")
            If ml = "" Or px = "" Then
                MsgBox(My.Resources.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                Exit Sub
            End If

            ctrCloud.Upload_DaEsterno(ml, px, cc, cGUID, ct, tipo, cImmagine, ncart, cNote)

        End If

    End Sub
    Private Sub btnCondividi_Click(sender As Object, e As EventArgs) Handles btnCondividi.Click
        Call Condividi()
    End Sub

    Private Sub llSelezionaEPD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSelezionaEPD.LinkClicked
        Using ofd As New OpenFileDialog
            ofd.Title = "Seleziona il file EPD da allegare"
            ofd.Filter = "doc (*.doc)|*.doc|docx (*.docx)|*.docx"
            ' Cancelling keeps the previously chosen file. A Tag of "OK" marks that a file has
            ' been picked.
            If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            labelFileEPD.Text = ofd.FileName
            labelFileEPD.Tag = "OK"
        End Using
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Resets the caption and empties Tag, so no EPD file is considered selected.
        labelFileEPD.Text = "Seleziona il file da allegare"
        labelFileEPD.Tag = ""
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        ' The styles dialog gets the database path and category. After it closes, whatever the
        ' result, the form is marked modified and the preview redrawn.
        Dim frm As New frmMaterialiStili()
        frm.pathDBSuCuiLavorare = pathDBSuCuiLavorare
        frm.categoria = Me.cmbCategoria.Text
        frm.ShowDialog()
        pModificato = True
        Materiale_DisegnaRiempimento(True)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        Dim TipoRiemp As clCollezioneMateriali.E_TIPO_RIEMPIMENTO_MATERIALE
        Dim CodSimbolo As clCollezioneMateriali.E_FILL_STANDARD
        Dim coloreFill As Integer
        Dim coloreGradiente As Integer
        ' GetStileStandard returns, by reference, the standard fill type, symbol code and two
        ' colours for the current category and name.
        clCollezioneMateriali.GetStileStandard(cmbCategoria.Text, txtNome.Text, TipoRiemp, CodSimbolo, coloreFill, coloreGradiente)
        ' Setting SelectedIndex raises cmbRiempimento_SelectedIndexChanged, which marks the form
        ' modified and redraws unless pEsci is set.
        cmbRiempimento.SelectedIndex = TipoRiemp

        ' Symbol codes start at 1 while combo indexes start at 0, so code 1 selects index 0.
        cmbSimbolo.SelectedIndex = CodSimbolo - 1

        ' Both colours arrive as ARGB integers. The fill goes to PicColore3 and the gradient to
        ' PicColore.
        PicColore3.BackColor = Color.FromArgb(coloreFill)
        PicColore.BackColor = Color.FromArgb(coloreGradiente)

        ' The symbol picker is enabled only when the standard style is a symbol fill.
        cmbSimbolo.Enabled = TipoRiemp = clCollezioneMateriali.E_TIPO_RIEMPIMENTO_MATERIALE.SIMBOLO

    End Sub
End Class
