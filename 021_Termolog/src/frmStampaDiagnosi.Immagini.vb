' Manages the photo and attachment side of the diagnosis-report form: three image lists and one
' Word-attachment list, a cover image, 3D shots and the report's option checkboxes. The four list
' boxes share one selection handler and one drag-and-drop handler, which tell them apart by each
' control's Tag (0 to 3). For each image list, a dictionary maps a photo's full path to its
' caption, and every list item carries that same path in Tag1, so list and dictionary stay keyed
' together. 3D shots are numbered PNG files in the program's temp folder; they are merged into the
' building-survey photos after a prompt, and chiestoAggiuntaScatti3d makes sure the prompt is
' shown only once. salvaImmaginiInTemp later copies all these images into the temp folder and
' rekeys the dictionaries.
Imports TERMOLOG.Archivi

Partial Public Class frmStampaDiagnosi
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Shows a preview of the selected photo with its caption, for whichever of the four list boxes
    ''' raised the event. The path travels from the list item's Tag1 to the picture box Tag, where
    ''' the remove handler reads it back.
    ''' </summary>
    Private Sub ListBoxRilievoImpianto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxAllegatiAggiuntivi.SelectedIndexChanged, ListBoxRilievoImpianto.SelectedIndexChanged, ListBoxLocalizzazione.SelectedIndexChanged, ListBoxRilievoEdificio.SelectedIndexChanged

        ' With On Error Resume Next, any statement that throws is skipped and execution carries on
        ' with the next one, so a failed load or cast never leaves this handler with an exception.
        On Error Resume Next

        Dim ImageInCache As Image
        Dim DidascaliaInCache As String


        ' Tag is read late-bound from the sender. 0 is localization, 1 is building survey, 2 is
        ' plant survey and 3 is additional attachments; any other value does nothing.
        Select Case sender.tag

            Case 0

                If Not IsNothing(ListBoxLocalizzazione.SelectedItem) Then

                    ' Tag1 holds the full file path, which is also the dictionary key. The visible
                    ' item text is only the file name.
                    Dim tagfoto As String = CType(ListBoxLocalizzazione.SelectedItem, listboxCustomItem).Tag1

                    ImageInCache = Strumenti.Immagini.CaricaImmagine(tagfoto)

                    ' A photo with no dictionary entry shows an empty caption instead of failing
                    ' on the key lookup.
                    If dictLocalizzazione.ContainsKey(tagfoto) Then
                        DidascaliaInCache = dictLocalizzazione.Item(tagfoto)

                    Else
                        DidascaliaInCache = ""

                    End If

                    LabelPctLocalizzazione.Text = "Anteprima: " & ListBoxLocalizzazione.SelectedItem.ToString
                    txtDidascaliaLocalizzazione.Text = DidascaliaInCache
                    PictureBoxLocalizzazione.Image = ImageInCache
                    ' The remove handler uses this Tag to find the dictionary key, so it must hold
                    ' the path of the photo being shown.
                    PictureBoxLocalizzazione.Tag = tagfoto

                    ' Update repaints the picture box at once, before the rest of the handler
                    ' runs.
                    Me.PictureBoxLocalizzazione.Update()

                    ' The tooltip shows the full path, because the list itself shows only the file
                    ' name.
                    Me.ToolTip1.SetToolTip(ListBoxLocalizzazione, tagfoto)


                End If

            Case 1

                If Not IsNothing(ListBoxRilievoEdificio.SelectedItem) Then

                    Dim tagfoto As String = CType(ListBoxRilievoEdificio.SelectedItem, listboxCustomItem).Tag1

                    ImageInCache = Strumenti.Immagini.CaricaImmagine(tagfoto)


                    If dictRilievoFotoInv.ContainsKey(tagfoto) Then
                        DidascaliaInCache = dictRilievoFotoInv.Item(tagfoto)
                    Else
                        DidascaliaInCache = ""
                    End If

                    LabelPctRilievoEdificio.Text = "Anteprima: " & ListBoxRilievoEdificio.SelectedItem.ToString
                    txtDidascaliaRilievoEdificio.Text = DidascaliaInCache
                    PictureBoxRilievoEdificio.Image = ImageInCache
                    PictureBoxRilievoEdificio.Tag = tagfoto

                    Me.PictureBoxRilievoEdificio.Update()

                    Me.ToolTip1.SetToolTip(ListBoxRilievoEdificio, tagfoto)

                End If

            Case 2

                If Not IsNothing(ListBoxRilievoImpianto.SelectedItem) Then

                    Dim tagfoto As String = CType(ListBoxRilievoImpianto.SelectedItem, listboxCustomItem).Tag1

                    ImageInCache = Strumenti.Immagini.CaricaImmagine(tagfoto)

                    If dictRilievoFotoImp.ContainsKey(tagfoto) Then
                        DidascaliaInCache = dictRilievoFotoImp.Item(tagfoto)

                    Else
                        DidascaliaInCache = ""

                    End If

                    LabelPctRilievoImpianto.Text = "Anteprima: " & ListBoxRilievoImpianto.SelectedItem.ToString
                    txtDidascaliaRilievoImpianto.Text = DidascaliaInCache
                    PictureBoxRilievoImpianto.Image = ImageInCache
                    PictureBoxRilievoImpianto.Tag = tagfoto

                    Me.PictureBoxRilievoImpianto.Update()

                    Me.ToolTip1.SetToolTip(ListBoxRilievoImpianto, tagfoto)

                End If


            Case 3


                ' Attachments have no preview or caption; only the tooltip is refreshed with the
                ' full path.
                Dim tagfoto As String = CType(ListBoxAllegatiAggiuntivi.SelectedItem, listboxCustomItem).Tag1

                Me.ToolTip1.SetToolTip(ListBoxAllegatiAggiuntivi, tagfoto)


        End Select


    End Sub


    ''' <summary>
    ''' Removes the selected photo from one of the three image lists (chosen by the link's Tag 0 to
    ''' 2) and drops its caption entry. The preview then goes back to the placeholder image.
    ''' </summary>
    Private Sub llRimuoviLocalizzazione_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRimuoviRilievoImpianto.LinkClicked, llRimuoviLocalizzazione.LinkClicked, llRimuoviRilievoEdificio.LinkClicked
        On Error Resume Next

        Select Case sender.tag

            Case 0  'lLocalizzazione

                ListBoxLocalizzazione.Items.Remove(ListBoxLocalizzazione.SelectedItem)

                ' The key comes from the picture box Tag rather than from the list item, so the
                ' entry dropped is the photo last shown by the selection handler.
                If dictLocalizzazione.ContainsKey(PictureBoxLocalizzazione.Tag) Then
                    dictLocalizzazione.Remove(PictureBoxLocalizzazione.Tag)
                End If

                txtDidascaliaLocalizzazione.Text = ""
                ' copertina is the placeholder image that is also used when no cover is set.
                PictureBoxLocalizzazione.Image = Archivi.My.Resources.copertina
                Me.PictureBoxLocalizzazione.Update()


            Case 1  'RilievoEdificio

                ListBoxRilievoEdificio.Items.Remove(ListBoxRilievoEdificio.SelectedItem)

                If dictRilievoFotoInv.ContainsKey(PictureBoxRilievoEdificio.Tag) Then
                    dictRilievoFotoInv.Remove(PictureBoxRilievoEdificio.Tag)
                End If

                txtDidascaliaRilievoEdificio.Text = ""
                PictureBoxRilievoEdificio.Image = Archivi.My.Resources.copertina
                Me.PictureBoxRilievoEdificio.Update()


            Case 2  'Rilievo Impianto

                ListBoxRilievoImpianto.Items.Remove(ListBoxRilievoImpianto.SelectedItem)

                If dictRilievoFotoImp.ContainsKey(PictureBoxRilievoImpianto.Tag) Then
                    dictRilievoFotoImp.Remove(PictureBoxRilievoImpianto.Tag)
                End If

                txtDidascaliaRilievoImpianto.Text = ""
                PictureBoxRilievoImpianto.Image = Archivi.My.Resources.copertina
                Me.PictureBoxRilievoImpianto.Update()

        End Select

    End Sub
    ''' <summary>
    ''' Replaces the report's cover image with a file the user picks. An empty result from the
    ''' picker leaves the current cover as it is.
    ''' </summary>
    Private Sub btnNuova_copertina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuova_copertina.Click

        On Error Resume Next

        Dim immagine As String = Strumenti.Programma.ChiediFileImmagine("", False)

        If immagine <> "" Then

            ' The temp copy of the current cover is deleted from disk before the new one is taken;
            ' a file in any other folder is left where it is.
            If IO.File.Exists(nomeImmagineDiagnosi) AndAlso nomeImmagineDiagnosi.Equals(IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(nomeImmagineDiagnosi))) Then
                IO.File.Delete(nomeImmagineDiagnosi)
            End If

            ' The path is stored in two places: nomeImmagineDiagnosi is used when images are
            ' copied to temp, and pctCopertina.Tag is what popolaDictDatiForm records.
            nomeImmagineDiagnosi = immagine
            pctCopertina.Image = Strumenti.Immagini.CaricaImmagine(immagine)
            pctCopertina.Tag = immagine

        End If

    End Sub
    ''' <summary>
    ''' Clears the cover by resetting the image, the Tag and the stored path. No file is deleted
    ''' from disk here.
    ''' </summary>
    Private Sub btnElimina_copertina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina_copertina.Click
        On Error Resume Next
        pctCopertina.Image = Archivi.My.Resources.copertina
        pctCopertina.Tag = ""
        nomeImmagineDiagnosi = ""
    End Sub


    ''' <summary>
    ''' Rebuilds dictDatiForm from scratch on each call. Because the dictionary is new every time,
    ''' the fixed keys can be added again without a duplicate-key error.
    ''' </summary>
    Private Sub popolaDictDatiForm()


        dictDatiForm = New Dictionary(Of String, String)

        ' Tag is an Object and is converted to String here. After btnElimina_copertina it holds an
        ' empty string.
        Me.dictDatiForm.Add("ImmagineCopertina", pctCopertina.Tag)
        Me.dictDatiForm.Add("DescrizioneDiagnosi", txtDescrizioneDiagnosi.Text)
        Me.dictDatiForm.Add("Redattore", txtRedattore.Text)
        Me.dictDatiForm.Add("Committente", txtCommittente.Text)
        Me.dictDatiForm.Add("DescrizioneContesto", txtDescrizioneContesto.Text)
        Me.dictDatiForm.Add("LocalizzazioneContestoUrb", txtLocalizzazioneContestoUrb.Text)
        Me.dictDatiForm.Add("DescrizioneInvolucro", txtDescrizioneInvolucro.Text)
        Me.dictDatiForm.Add("DescrizioneImpianto", txtDescrizioneImpianto.Text)


    End Sub


    ''' <summary>
    ''' Appends to clbScenari one checked entry for each scenario whose Dinamico flag matches the
    ''' program's isDinamico mode. Existing items are not cleared first.
    ''' </summary>
    Private Sub popolaLVScenari()

        For Each scenario As Archivi.Certificazione.Scenario In scenari

            ' The two checks together keep only matching scenarios: in dynamic mode only dynamic
            ' ones pass, and otherwise only non-dynamic ones pass.
            If (ClGlobal.prog.isDinamico AndAlso Not scenario.Dinamico) Then
                Continue For
            End If

            If (Not ClGlobal.prog.isDinamico AndAlso scenario.Dinamico) Then
                Continue For
            End If

            ' The item keeps the scenario GUID, so checked entries can be matched back to
            ' scenarios; the Descrizione is only the visible text.
            Dim item As New checkedListBoxCustomItem
            item.GUID = scenario.GUID
            item.Text = scenario.Descrizione

            clbScenari.Items.Add(item, True)

        Next

    End Sub


    ''' <summary>
    ''' Chapter 8 controls the scenario list, its select-all and deselect-all links and the solar
    ''' option; all of them follow this checkbox's state.
    ''' </summary>
    Private Sub chkCapitolo8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCapitolo8.CheckedChanged

        clbScenari.Enabled = chkCapitolo8.Checked
        LinkLabel7.Enabled = chkCapitolo8.Checked
        LinkLabel8.Enabled = chkCapitolo8.Checked
        chkAllSolare.Enabled = chkCapitolo8.Checked

        ' chkAllSolare is also unchecked when it is disabled, so it cannot stay selected while the
        ' user has no way to change it.
        If Not chkCapitolo8.Checked Then
            chkAllSolare.Checked = False
        End If

    End Sub


    ''' <summary>
    ''' Checks every scenario in clbScenari; with an empty list the loop does not run.
    ''' </summary>
    Private Sub LinkLabel7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked

        On Error Resume Next

        '<seleziona tutti>
        For i As Integer = 0 To clbScenari.Items.Count - 1

            clbScenari.SetItemCheckState(i, CheckState.Checked)

        Next


        ' Refresh forces the list to redraw after its check states have been changed from code.
        clbScenari.Refresh()

    End Sub


    ''' <summary>
    ''' Unchecks every scenario in clbScenari, mirroring LinkLabel7.
    ''' </summary>
    Private Sub LinkLabel8_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked

        On Error Resume Next
        '<deseleziona tutti>
        For i As Integer = 0 To clbScenari.Items.Count - 1

            clbScenari.SetItemCheckState(i, CheckState.Unchecked)

        Next

        clbScenari.Refresh()

    End Sub


    ''' <summary>
    ''' Opens the 3D view modally so the user can take shots, and then offers to add any new shots
    ''' to the building-survey photos. Afterwards it prunes photos whose files are gone.
    ''' </summary>
    Private Sub llCaricaScatti3D_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCaricaScatti3D.LinkClicked

        Dim oFrm As New IG.frmDiagnosi_3D
        oFrm.Disegno3D = Disegno3D
        ' ShowDialog blocks until the 3D form closes, so the file checks below see every shot
        ' saved during the session.
        oFrm.ShowDialog()

        ' The flag is set only when new shots were found, whether or not the user agreed. This
        ' keeps Wizard1_WizardPageChanged from asking again.
        If esistonoNuoviScatti3d() Then
            If MsgBox("Vuoi aggiungere alla relazione gli scatti dell'involucro 3D appena effettuati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                caricaImmagini3d()
            End If

            'segno che è stato chiesto se aggiungere gli scatti (per non farlo + fare quando si torna nel passo involucro)
            chiestoAggiuntaScatti3d = True
        End If


        'cerco eventuali immagini eliminate e le elimino
        rimuoviScattiEliminati()


    End Sub


    ''' <summary>
    ''' Clicking the cover picture does the same as the new-cover button, through PerformClick.
    ''' </summary>
    Private Sub pctCopertina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctCopertina.Click

        btnNuova_copertina.PerformClick()

    End Sub



#Region " GESTIONE DRAG & DROP "

    ''' <summary>
    ''' Shows a drop cursor only when files are dragged; any other kind of data is refused.
    ''' </summary>
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBoxAllegatiAggiuntivi.DragEnter, ListBoxRilievoImpianto.DragEnter, ListBoxLocalizzazione.DragEnter, ListBoxRilievoEdificio.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


    ''' <summary>
    ''' Adds dropped files to the list box chosen by the sender's Tag. The three image lists also
    ''' register each photo in their caption dictionary with an empty caption.
    ''' </summary>
    Private Sub ListBoxRilievoImpianto_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBoxAllegatiAggiuntivi.DragDrop, ListBoxRilievoImpianto.DragDrop, ListBoxLocalizzazione.DragDrop, ListBoxRilievoEdificio.DragDrop

        ' The file-drop format gives the full paths of all dropped files as a string array.
        Dim listFiles As String() = CType(e.Data.GetData("FileDrop", False), String())

        Dim ii As Integer

        Select Case sender.tag

            Case 0

                For ii = 0 To listFiles.Length - 1

                    If testaEstensione(listFiles(ii)) Then
                        ' The full path serves as the key for spotting duplicates, so the same
                        ' file dropped twice is added only once. The same file name from a
                        ' different folder counts as a new entry.
                        If Not dictLocalizzazione.ContainsKey(listFiles(ii)) Then
                            Me.dictLocalizzazione.Add(listFiles(ii), "")

                            Dim item As New listboxCustomItem
                            item.Text = IO.Path.GetFileName(listFiles(ii))
                            ' Tag1 gets the same full path that was used as the dictionary key;
                            ' the selection and remove handlers depend on the two matching.
                            item.Tag1 = listFiles(ii)

                            ListBoxLocalizzazione.Items.Add(item)

                        End If
                    End If

                Next


            Case 1

                For ii = 0 To listFiles.Length - 1

                    If testaEstensione(listFiles(ii)) Then
                        If Not dictRilievoFotoInv.ContainsKey(listFiles(ii)) Then

                            Me.dictRilievoFotoInv.Add(listFiles(ii), "")

                            Dim item As New listboxCustomItem
                            item.Text = IO.Path.GetFileName(listFiles(ii))
                            item.Tag1 = listFiles(ii)

                            ListBoxRilievoEdificio.Items.Add(item)

                        End If
                    End If
                Next

            Case 2


                For ii = 0 To listFiles.Length - 1

                    If testaEstensione(listFiles(ii)) Then
                        If Not dictRilievoFotoImp.ContainsKey(listFiles(ii)) Then

                            Me.dictRilievoFotoImp.Add(listFiles(ii), "")

                            Dim item As New listboxCustomItem
                            item.Text = IO.Path.GetFileName(listFiles(ii))
                            item.Tag1 = listFiles(ii)

                            ListBoxRilievoImpianto.Items.Add(item)

                        End If
                    End If
                Next


            Case 3

                For ii = 0 To listFiles.Length - 1

                    ' Attachments accept only .doc and .docx files, compared case-insensitively.
                    ' There is no duplicate check here, so dropping a file twice lists it twice.
                    If listFiles(ii).ToLower.EndsWith(".doc") Or listFiles(ii).ToLower.EndsWith(".docx") Then
                        Dim item As New listboxCustomItem
                        item.Text = IO.Path.GetFileName(listFiles(ii))
                        item.Tag1 = listFiles(ii)

                        ListBoxAllegatiAggiuntivi.Items.Add(item)
                    End If
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Accepts only .bmp, .jpg and .png, without regard to case. For example, "FOTO.JPG" becomes
    ''' "foto.jpg" and passes, while "a.jpeg" and "a.gif" both return False.
    ''' </summary>
    Private Function testaEstensione(ByVal file As String) As Boolean

        Select Case True

            Case file.ToLower.EndsWith(".bmp") : Return True
            Case file.ToLower.EndsWith(".jpg") : Return True
            Case file.ToLower.EndsWith(".png") : Return True

        End Select

        Return False

    End Function


#End Region


    ''' <summary>
    ''' Copies the cover and all captioned photos into ClGlobal.folderTemp under their own file
    ''' names, or a numbered name when that name is already taken in the same section,
    ''' overwriting any file already there. The three dictionaries are then rekeyed to the
    ''' copied paths with their captions carried over. An entry already at its temp path is kept
    ''' without copying; an entry whose source file no longer exists is dropped.
    ''' </summary>
    Private Sub salvaImmaginiInTemp()

        On Error Resume Next

        Dim nuovoNomeFile As String
        Dim dictLocalizzazione_temp As New Dictionary(Of String, String)
        Dim dictRilievoFotoInv_temp As New Dictionary(Of String, String)
        Dim dictRilievoFotoImp_temp As New Dictionary(Of String, String)

        'metto le immagini in questione tutte in temp!

        'sposto copertina
        nuovoNomeFile = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(nomeImmagineDiagnosi))

        ' A cover that is already at its temp path is neither copied nor renamed. For example,
        ' temp\cop.png maps to itself, so only the assignment below runs.
        If Not nomeImmagineDiagnosi.Equals(nuovoNomeFile) Then


            If IO.File.Exists(nomeImmagineDiagnosi) Then
                IO.File.Copy(nomeImmagineDiagnosi, nuovoNomeFile, True)
            Else

                ' When the cover file no longer exists, the stored path is cleared, so the report
                ' gets no cover instead of a broken path.
                nuovoNomeFile = ""

            End If

        End If

        nomeImmagineDiagnosi = nuovoNomeFile

        'sposto localizzazione in temp

        For Each kvp As KeyValuePair(Of String, String) In Me.dictLocalizzazione

            nuovoNomeFile = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            ' The check is made against the dictionary being built for this section only. Two
            ' photos named foto.jpg from different folders therefore become foto.jpg and
            ' foto_1.jpg.
            nuovoNomeFile = nomeLiberoInTemp(nuovoNomeFile, dictLocalizzazione_temp)

            ' Keys that already point to their temp name are kept as they are, with no copy onto
            ' themselves.
            If Not kvp.Key.Equals(nuovoNomeFile) Then


                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeFile, True)
                Else

                    ' Skipping the Add is what drops an entry whose source file no longer exists.
                    Continue For

                End If

            End If

            ' The caption moves to the new temp key unchanged.
            dictLocalizzazione_temp.Add(nuovoNomeFile, kvp.Value)

        Next

        'sposto RilievoEdificio in temp

        For Each kvp As KeyValuePair(Of String, String) In Me.dictRilievoFotoInv

            nuovoNomeFile = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            nuovoNomeFile = nomeLiberoInTemp(nuovoNomeFile, dictRilievoFotoInv_temp)

            If Not kvp.Key.Equals(nuovoNomeFile) Then

                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeFile, True)
                Else

                    Continue For

                End If

            End If

            dictRilievoFotoInv_temp.Add(nuovoNomeFile, kvp.Value)
        Next

        'sposto RilievoImpianto in temp
        For Each kvp As KeyValuePair(Of String, String) In Me.dictRilievoFotoImp

            nuovoNomeFile = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            nuovoNomeFile = nomeLiberoInTemp(nuovoNomeFile, dictRilievoFotoImp_temp)
            If Not kvp.Key.Equals(nuovoNomeFile) Then


                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeFile, True)
                Else

                    Continue For

                End If

            End If

            dictRilievoFotoImp_temp.Add(nuovoNomeFile, kvp.Value)

        Next


        ' The new dictionaries are swapped in only after all loops have finished. A Dictionary
        ' cannot be changed while it is being enumerated.
        Me.dictLocalizzazione = dictLocalizzazione_temp
        Me.dictRilievoFotoInv = dictRilievoFotoInv_temp
        Me.dictRilievoFotoImp = dictRilievoFotoImp_temp


    End Sub


    ''' <summary>
    ''' Returns nome unchanged unless usati already holds it; otherwise it tries name_1, name_2 and
    ''' so on. For example, with usati holding C:\t\a.png and C:\t\a_1.png existing on disk, the
    ''' result is C:\t\a_2.png.
    ''' </summary>
    Friend Shared Function nomeLiberoInTemp(ByVal nome As String, ByVal usati As Dictionary(Of String, String)) As String
        Dim candidato As String = nome
        Dim n As Integer = 1
        ' A file existing on disk is checked only for numbered candidates (n > 1). The first,
        ' plain name may therefore overwrite an existing file, while numbered names avoid files
        ' already there.
        Do While usati.ContainsKey(candidato) OrElse (n > 1 AndAlso IO.File.Exists(candidato))
            ' Each candidate is built from the original nome, not from the previous candidate, so
            ' suffixes never stack into a_1_2.
            candidato = IO.Path.Combine(IO.Path.GetDirectoryName(nome), IO.Path.GetFileNameWithoutExtension(nome) & "_" & n & IO.Path.GetExtension(nome))
            n += 1
        Loop
        Return candidato
    End Function


    ''' <summary>
    ''' Offers the 3D shots once, on the first visit to the envelope page after new shots appear.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.WizardPageChanged

        If Wizard1.SelectedPage Is pagInvolucro Then
            ' Once chiestoAggiuntaScatti3d is True, neither this check nor the prompt runs again,
            ' whatever the user answered.
            If Not chiestoAggiuntaScatti3d AndAlso esistonoNuoviScatti3d() Then
                If MsgBox("Sono presenti degli scatti dell'involucro 3D, vuoi aggiungerli alla relazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    caricaImmagini3d()
                End If

                'segno che è stato chiesto se aggiungere gli scatti (per non farlo + fare quando si torna nel passo involucro)
                chiestoAggiuntaScatti3d = True

            End If
        End If


    End Sub

    ''' <summary>
    ''' Reports whether any of diagnosi_3d_1.png to diagnosi_3d_100.png in the program temp folder
    ''' exists and is not yet a key in dictRilievoFotoInv. Gaps in the numbering do not stop the
    ''' scan.
    ''' </summary>
    Private Function esistonoNuoviScatti3d() As Boolean

        ' {0} is filled with the shot number, so shot 7 becomes diagnosi_3d_7.png.
        Dim basePath As String = System.IO.Path.Combine(ClGlobal.prog.folderTemp, "diagnosi_3d_{0}.png")
        Dim imagePath As String = String.Empty
        Dim imageKey As String = String.Empty
        Dim i As Integer = 1

        Do
            imagePath = String.Format(basePath, i.ToString())

            ' A match returns at once, without scanning the remaining numbers.
            If System.IO.File.Exists(imagePath) AndAlso Not dictRilievoFotoInv.ContainsKey(imagePath) Then
                Return True
            End If

            i += 1

        Loop While i <= 100


        'non ho trovato nessun nuovo scatto
        Return False

    End Function

    ''' <summary>
    ''' Adds every existing 3D shot from 1 to 100 that is not yet listed to the building-survey
    ''' dictionary and list box. It then selects the first item so that a preview is shown.
    ''' </summary>
    Private Sub caricaImmagini3d()

        Dim basePath As String = System.IO.Path.Combine(ClGlobal.prog.folderTemp, "diagnosi_3d_{0}.png")
        Dim imagePath As String = String.Empty
        Dim imageKey As String = String.Empty
        Dim desc As String = ""
        Dim i As Integer = 1

        Do
            imagePath = String.Format(basePath, i.ToString())

            If System.IO.File.Exists(imagePath) Then

                If Not dictRilievoFotoInv.ContainsKey(imagePath) Then

                    desc = ""
                    ' The caption is read from a sidecar text file named after the image with
                    ' ".txt" appended, such as diagnosi_3d_3.png.txt. Without that file the
                    ' caption is empty.
                    If System.IO.File.Exists(imagePath + ".txt") Then
                        desc = System.IO.File.ReadAllText(imagePath + ".txt")
                    End If

                    ' The key is the full temp path, the same form esistonoNuoviScatti3d checks,
                    ' so a shot added once is never reported as new again.
                    dictRilievoFotoInv.Add(imagePath, desc)

                    Dim item As New listboxCustomItem
                    item.Text = IO.Path.GetFileName(imagePath)
                    item.Tag1 = imagePath

                    ListBoxRilievoEdificio.Items.Add(item)
                End If
            End If

            i += 1

        Loop While i <= 100

        ' Index 0 is selected whenever the list has any items, even if no new shot was added.
        If ListBoxRilievoEdificio.Items.Count > 0 Then
            ListBoxRilievoEdificio.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the building-survey list and dictionary, keeping only entries whose file still
    ''' exists. This applies to every photo in the section, not only to 3D shots.
    ''' </summary>
    Private Sub rimuoviScattiEliminati()

        '-riaggiungo gli immaggini che ancora esistono
        ListBoxRilievoEdificio.Items.Clear()
        ' A new dictionary is filled and swapped in at the end, because entries cannot be removed
        ' from dictRilievoFotoInv while it is being enumerated.
        Dim newdict As New Dictionary(Of String, String)

        For Each KVP As KeyValuePair(Of String, String) In Me.dictRilievoFotoInv
            'ricreo la chiave

            If IO.File.Exists(KVP.Key) Then

                If Not newdict.ContainsKey(KVP.Key) Then
                    newdict.Add(KVP.Key, KVP.Value)
                End If

                Dim item As New listboxCustomItem
                item.Text = IO.Path.GetFileName(KVP.Key)
                item.Tag1 = KVP.Key

                ListBoxRilievoEdificio.Items.Add(item)


            End If

        Next

        ' Captions of the kept photos carry over unchanged; entries for deleted files are gone
        ' along with their captions.
        Me.dictRilievoFotoInv = newdict

    End Sub


    ''' <summary>
    ''' The font and colour chosen are stored on butStile itself, which also shows a preview of
    ''' them. fontModificato records that the user changed the font; a cancelled dialog changes
    ''' nothing.
    ''' </summary>
    Private Sub ButtonX1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStile.Click

        Dim res = FontDialog1.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then

            fontModificato = True

            butStile.Font = FontDialog1.Font
            butStile.ForeColor = FontDialog1.Color

        End If

    End Sub


    ''' <summary>
    ''' Calls the LinkLabel5 handler and then checks all six "Int" options. Through the paired
    ''' handlers below, each of these unchecks its non-Int counterpart.
    ''' </summary>
    Private Sub LinkLabel9_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked

        LinkLabel5_LinkClicked(sender, e)

        chkAllStruttureOpacheInt.Checked = True
        chkAllSerramentiInt.Checked = True
        chkAllVetriInt.Checked = True
        chkAllStruttVersoTerrInt.Checked = True
        chkAllPontiTermiciInt.Checked = True
        chkAllPontiTermiciFEMInt.Checked = True

    End Sub

    ''' <summary>
    ''' Each option and its "Int" twin are mutually exclusive: checking one unchecks the other,
    ''' while unchecking does nothing, so both may end up unchecked. The unchecked box raises its
    ''' own handler, which stops at once because its sender is not checked.
    ''' </summary>
    Private Sub chkAllStruttureOpache_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllStruttureOpache.CheckedChanged
        If sender.checked Then
            chkAllStruttureOpacheInt.Checked = False
        End If
    End Sub
    Private Sub chkAllSerramenti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllSerramenti.CheckedChanged
        If sender.checked Then
            chkAllSerramentiInt.Checked = False
        End If
    End Sub

    Private Sub chkAllVetri_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllVetri.CheckedChanged
        If sender.checked Then
            chkAllVetriInt.Checked = False
        End If
    End Sub

    Private Sub chkAllStruttVersoTerr_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllStruttVersoTerr.CheckedChanged
        If sender.checked Then
            chkAllStruttVersoTerrInt.Checked = False
        End If
    End Sub

    Private Sub chkAllPontiTermici_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllPontiTermici.CheckedChanged
        If sender.checked Then
            chkAllPontiTermiciInt.Checked = False
        End If
    End Sub

    Private Sub chkAllPontiTermiciFEM_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllPontiTermiciFEM.CheckedChanged
        If sender.checked Then
            chkAllPontiTermiciFEMInt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' This is the Int side of the same pairs; for example, checking chkAllStruttureOpacheInt
    ''' clears chkAllStruttureOpache, and that box's handler then returns without acting.
    ''' </summary>
    Private Sub chkAllStruttureOpacheInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllStruttureOpacheInt.CheckedChanged
        If sender.checked Then
            chkAllStruttureOpache.Checked = False
        End If
    End Sub
    Private Sub chkAllSerramentiInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllSerramentiInt.CheckedChanged
        If sender.checked Then
            chkAllSerramenti.Checked = False
        End If
    End Sub

    Private Sub chkAllVetriInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllVetriInt.CheckedChanged
        If sender.checked Then
            chkAllVetri.Checked = False
        End If
    End Sub

    Private Sub chkAllStruttVersoTerrInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllStruttVersoTerrInt.CheckedChanged
        If sender.checked Then
            chkAllStruttVersoTerr.Checked = False
        End If
    End Sub

    Private Sub chkAllPontiTermiciInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllPontiTermiciInt.CheckedChanged
        If sender.checked Then
            chkAllPontiTermici.Checked = False
        End If
    End Sub
    Private Sub chkAllPontiTermiciFEMInt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAllPontiTermiciFEMInt.CheckedChanged
        If sender.checked Then
            chkAllPontiTermiciFEM.Checked = False
        End If
    End Sub

End Class
