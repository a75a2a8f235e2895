' Manages the pictures and attachments of a wizard form that builds a printed report: a cover
' image, three photo sections (localization, building survey, plant survey) and a list of Word
' attachments. Each photo section keeps a dictionary from full file path to caption, a list box
' whose items carry that path in Tag1, and a preview picture box whose Tag holds the path of the
' image on show. Add, remove, select, caption and drag-drop handlers are each shared by all
' sections and pick the section from the sender's Tag (0, 1, 2, and 3 for attachments). Captions
' are written back under the preview's Tag, so that Tag must be set before the caption box is
' edited. 3D snapshots found in the temp folder can be offered for the building section, and
' salvaImmaginiInTemp later moves every image into the temp folder and rekeys the dictionaries.
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports System.IO
Imports devDept.Eyeshot.Entities

Partial Public Class frmStampaProgettoDinamico
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Shared "add" handler: asks for one image file and returns on cancel. It then adds the path
    ''' with an empty caption to the section chosen by sender.Tag and shows it in the preview. The
    ''' new list item is not selected, so the preview is set here directly instead of through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub LinkLabelAggiungi_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAggiungiLocalizzazione.LinkClicked, llAggiungiRilievoEdificio.LinkClicked, _
    llAggiungiRilievoImpianto.LinkClicked
        ' Any error, for example an image that fails to load, is skipped and the next statement
        ' runs, so the entry may already be in the dictionary and list by then.
        On Error Resume Next
        ' This value is either replaced by the chosen path or never used, because a cancel exits
        ' first.
        Dim nomeImmagine As String = " "

        Dim res As Windows.Forms.DialogResult
        Dim open As New System.Windows.Forms.OpenFileDialog
        open.Title = "Seleziona l'immagine da inserire"
        open.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
        open.Filter = Strumenti.Programma.FiltroImmagini(My.Resources.cam_Immagini, False)
        res = open.ShowDialog
        If res = DialogResult.OK Then
            nomeImmagine = open.FileName
        Else
            Exit Sub
        End If

        ' Tag is read late-bound; values 0, 1 and 2 select the localization, building and plant
        ' sections, and any other value does nothing.
        Select Case sender.Tag
            Case 0
                ' The path is the dictionary key, so picking a file already in the section does
                ' nothing at all, not even a preview refresh.
                If Not dictLocalizzazione.ContainsKey(nomeImmagine) Then
                    dictLocalizzazione.Add(nomeImmagine, "")
                    Dim newItem As New listboxCustomItem
                    newItem.Text = System.IO.Path.GetFileName(nomeImmagine)
                    newItem.Tag1 = nomeImmagine
                    ListBoxLocalizzazione.Items().Add(newItem)

                    Dim img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    PictureBoxLocalizzazione.Image = img
                    ' The preview's Tag is the key that the caption LostFocus handler and the
                    ' remove handler use to find this image in the dictionary.
                    PictureBoxLocalizzazione.Tag = nomeImmagine
                    PictureBoxLocalizzazione.Update()
                    ' The new entry's caption is "", so the caption box is cleared to match before
                    ' the user types one.
                    txtDidascaliaLocalizzazione.Text = ""
                End If
            Case 1
                If Not dictRilievoFotoInv.ContainsKey(nomeImmagine) Then
                    dictRilievoFotoInv.Add(nomeImmagine, "")
                    Dim newItem As New listboxCustomItem
                    newItem.Text = System.IO.Path.GetFileName(nomeImmagine)
                    newItem.Tag1 = nomeImmagine
                    ListBoxRilievoEdificio.Items().Add(newItem)

                    Dim img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    PictureBoxRilievoEdificio.Image = img
                    PictureBoxRilievoEdificio.Tag = nomeImmagine
                    PictureBoxRilievoEdificio.Update()
                    txtDidascaliaRilievoEdificio.Text = ""
                End If
            Case 2
                If Not dictRilievoFotoImp.ContainsKey(nomeImmagine) Then
                    dictRilievoFotoImp.Add(nomeImmagine, "")
                    Dim newItem As New listboxCustomItem
                    newItem.Text = System.IO.Path.GetFileName(nomeImmagine)
                    newItem.Tag1 = nomeImmagine
                    ListBoxRilievoImpianto.Items().Add(newItem)

                    Dim img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    PictureBoxRilievoImpianto.Image = img
                    PictureBoxRilievoImpianto.Tag = nomeImmagine
                    PictureBoxRilievoImpianto.Update()
                    txtDidascaliaRilievoImpianto.Text = ""
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Saves the caption box text into the section dictionary under the path in the preview's Tag,
    ''' meaning the image on show rather than the selected list item. If that path is no longer a
    ''' key, for example after a removal, the text is dropped. With a Nothing Tag, ContainsKey
    ''' raises an error, which On Error Resume Next skips.
    ''' </summary>
    Private Sub txtDidascaliaLocalizzazione_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDidascaliaLocalizzazione.LostFocus, _
    txtDidascaliaRilievoEdificio.LostFocus, txtDidascaliaRilievoImpianto.LostFocus
        On Error Resume Next
        Select Case sender.tag
            Case 0
                If dictLocalizzazione.ContainsKey(PictureBoxLocalizzazione.Tag) Then
                    dictLocalizzazione(PictureBoxLocalizzazione.Tag) = txtDidascaliaLocalizzazione.Text
                End If
            Case 1
                If dictRilievoFotoInv.ContainsKey(PictureBoxRilievoEdificio.Tag) Then
                    dictRilievoFotoInv(PictureBoxRilievoEdificio.Tag) = txtDidascaliaRilievoEdificio.Text
                End If
            Case 2
                If dictRilievoFotoImp.ContainsKey(PictureBoxRilievoImpianto.Tag) Then
                    dictRilievoFotoImp(PictureBoxRilievoImpianto.Tag) = txtDidascaliaRilievoImpianto.Text
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shared selection handler: for a photo section it loads the selected item's file, looks up
    ''' its caption ("" if the path is not a key) and then updates the label, caption box, preview,
    ''' preview Tag and the list's tooltip with the full path. For attachments (Tag 3) only the
    ''' tooltip changes, because Word files have no preview.
    ''' </summary>
    Private Sub ListBoxRilievoImpianto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxLocalizzazione.SelectedIndexChanged, _
     ListBoxRilievoEdificio.SelectedIndexChanged, _
     ListBoxRilievoImpianto.SelectedIndexChanged, ListBoxAllegatiAggiuntivi.SelectedIndexChanged
        On Error Resume Next
        Dim nomeImmagine As String
        Dim img As Image
        Dim didascalia As String
        Select Case sender.tag
            Case 0
                ' SelectedItem is Nothing when the selection is cleared, for example after the
                ' selected item is removed, and then the section is left as it is.
                If Not IsNothing(ListBoxLocalizzazione.SelectedItem) Then
                    nomeImmagine = DirectCast(ListBoxLocalizzazione.SelectedItem, listboxCustomItem).Tag1
                    img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    If dictLocalizzazione.ContainsKey(nomeImmagine) Then
                        didascalia = dictLocalizzazione(nomeImmagine)
                    Else : didascalia = ""
                    End If
                    LabelPctLocalizzazione.Text = "Anteprima: " & ListBoxLocalizzazione.SelectedItem.ToString
                    ' The caption box is filled before the preview Tag changes. A later LostFocus
                    ' on the box therefore stores into the newly shown image's entry.
                    txtDidascaliaLocalizzazione.Text = didascalia
                    PictureBoxLocalizzazione.Image = img
                    PictureBoxLocalizzazione.Tag = nomeImmagine
                    PictureBoxLocalizzazione.Update()
                    ToolTip1.SetToolTip(ListBoxLocalizzazione, nomeImmagine)
                End If

            Case 1
                If Not IsNothing(ListBoxRilievoEdificio.SelectedItem) Then
                    nomeImmagine = DirectCast(ListBoxRilievoEdificio.SelectedItem, listboxCustomItem).Tag1
                    img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    If dictRilievoFotoInv.ContainsKey(nomeImmagine) Then
                        didascalia = dictRilievoFotoInv(nomeImmagine)
                    Else : didascalia = ""
                    End If
                    LabelPctRilievoEdificio.Text = "Anteprima: " & ListBoxRilievoEdificio.SelectedItem.ToString
                    txtDidascaliaRilievoEdificio.Text = didascalia
                    PictureBoxRilievoEdificio.Image = img
                    PictureBoxRilievoEdificio.Tag = nomeImmagine
                    PictureBoxRilievoEdificio.Update()
                    ToolTip1.SetToolTip(ListBoxRilievoEdificio, nomeImmagine)
                End If

            Case 2
                If Not IsNothing(ListBoxRilievoImpianto.SelectedItem) Then
                    nomeImmagine = DirectCast(ListBoxRilievoImpianto.SelectedItem, listboxCustomItem).Tag1
                    img = Strumenti.Immagini.CaricaImmagine(nomeImmagine)
                    If dictRilievoFotoImp.ContainsKey(nomeImmagine) Then
                        didascalia = dictRilievoFotoImp(nomeImmagine)
                    Else : didascalia = ""
                    End If
                    LabelPctRilievoImpianto.Text = "Anteprima: " & ListBoxRilievoImpianto.SelectedItem.ToString
                    txtDidascaliaRilievoImpianto.Text = didascalia
                    PictureBoxRilievoImpianto.Image = img
                    PictureBoxRilievoImpianto.Tag = nomeImmagine
                    PictureBoxRilievoImpianto.Update()
                    ToolTip1.SetToolTip(ListBoxRilievoImpianto, nomeImmagine)
                End If

            Case 3

                ' This case has no Nothing check; with no selection the property access fails and
                ' On Error Resume Next moves on to the tooltip call.
                Dim nomeFile = DirectCast(ListBoxAllegatiAggiuntivi.SelectedItem, listboxCustomItem).Tag1
                ToolTip1.SetToolTip(ListBoxAllegatiAggiuntivi, nomeFile)

        End Select

    End Sub
    ''' <summary>
    ''' Shared "remove" handler. The list item removed is the selected one, while the dictionary key
    ''' removed comes from the preview's Tag, so the two match only when the preview shows the
    ''' selected item.
    ''' </summary>
    Private Sub llRimuoviLocalizzazione_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRimuoviLocalizzazione.LinkClicked, _
    llRimuoviRilievoEdificio.LinkClicked, llRimuoviRilievoImpianto.LinkClicked
        On Error Resume Next
        Select Case sender.tag
            Case 0
                ListBoxLocalizzazione.Items.Remove(ListBoxLocalizzazione.SelectedItem)
                If dictLocalizzazione.ContainsKey(PictureBoxLocalizzazione.Tag) Then
                    dictLocalizzazione.Remove((PictureBoxLocalizzazione.Tag))
                End If
                txtDidascaliaLocalizzazione.Text = ""
                ' The preview goes back to the default resource picture, but its Tag still holds
                ' the removed path, so text typed afterwards is discarded by the LostFocus
                ' handler.
                PictureBoxLocalizzazione.Image = Archivi.My.Resources.copertina
                PictureBoxLocalizzazione.Update()

            Case 1
                ListBoxRilievoEdificio.Items.Remove(ListBoxRilievoEdificio.SelectedItem)
                If dictRilievoFotoInv.ContainsKey(PictureBoxRilievoEdificio.Tag) Then
                    dictRilievoFotoInv.Remove((PictureBoxRilievoEdificio.Tag))
                End If
                txtDidascaliaRilievoEdificio.Text = ""
                PictureBoxRilievoEdificio.Image = Archivi.My.Resources.copertina
                PictureBoxRilievoEdificio.Update()

            Case 2
                ListBoxRilievoImpianto.Items.Remove(ListBoxRilievoImpianto.SelectedItem)
                If dictRilievoFotoImp.ContainsKey(PictureBoxRilievoImpianto.Tag) Then
                    dictRilievoFotoImp.Remove((PictureBoxRilievoImpianto.Tag))
                End If
                txtDidascaliaRilievoImpianto.Text = ""
                PictureBoxRilievoImpianto.Image = Archivi.My.Resources.copertina
                PictureBoxRilievoImpianto.Update()

        End Select

    End Sub
    Private Sub btnNuova_copertina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuova_copertina.Click
        ' ============================================================================
        ' procedura che consente di caricare una nuova immagine di copertina
        ' ============================================================================
        On Error Resume Next

        ' An empty string from ChiediFileImmagine is treated as no choice, and the current cover
        ' is kept.
        Dim nomeImg As String = ChiediFileImmagine("", False)
        If nomeImg = "" Then
            Exit Sub
        End If
        ' Only the temp copy of the current cover is deleted; a file in any other folder is the user's own.
        If IO.File.Exists(nomeImmagineDiagnosi) AndAlso nomeImmagineDiagnosi.Equals(IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(nomeImmagineDiagnosi))) Then
            IO.File.Delete(nomeImmagineDiagnosi)
        End If
        ' The cover path is kept in two places: nomeImmagineDiagnosi is read by
        ' salvaImmaginiInTemp, and pctCopertina.Tag is read by popolaDictDatiForm.
        nomeImmagineDiagnosi = nomeImg
        pctCopertina.Image = Strumenti.Immagini.CaricaImmagine(nomeImg)
        pctCopertina.Tag = nomeImg
    End Sub
    ''' <summary>
    ''' Clears the cover in both places it is stored and shows the default picture; no file on disk
    ''' is touched here.
    ''' </summary>
    Private Sub btnElimina_copertina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina_copertina.Click
        ' ============================================================================
        ' procedura che consente di eliminare l'attuale immagine associata al diagnosi
        ' ============================================================================
        On Error Resume Next

        pctCopertina.Image = Archivi.My.Resources.copertina
        pctCopertina.Tag = ""
        nomeImmagineDiagnosi = ""
    End Sub

    ''' <summary>
    ''' A new dictionary is built on each call, so calling it again does not hit duplicate keys on
    ''' Add. The cover entry is whatever pctCopertina.Tag holds, which is "" after the cover is
    ''' removed.
    ''' </summary>
    Private Sub popolaDictDatiForm()
        dictDatiForm = New Dictionary(Of String, String)

        dictDatiForm.Add("ImmagineCopertina", pctCopertina.Tag)
        dictDatiForm.Add("DescrizioneDiagnosi", txtDescrizioneDiagnosi.Text)
        dictDatiForm.Add("Redattore", txtRedattore.Text)
        dictDatiForm.Add("Committente", txtCommittente.Text)
        dictDatiForm.Add("DescrizioneContesto", txtDescrizioneContesto.Text)
        dictDatiForm.Add("LocalizzazioneContestoUrb", txtLocalizzazioneContestoUrb.Text)
        dictDatiForm.Add("DescrizioneInvolucro", txtDescrizioneInvolucro.Text)
        dictDatiForm.Add("DescrizioneImpianto", txtDescrizioneImpianto.Text)
    End Sub


    ''' <summary>
    ''' Opens the 3D dialog modally on the same drawing. Once it closes, it offers snapshots that
    ''' are not yet in the building section and then drops entries whose files have disappeared.
    ''' </summary>
    Private Sub llCaricaScatti3D_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCaricaScatti3D.LinkClicked

        Dim f As New TERMOLOG.IG.frmDiagnosi_3D
        f.Disegno3D = Me.Disegno3D
        f.ShowDialog()
        If esistonoNuoviScatti3d() Then
            If MsgBox("Vuoi aggiungere alla relazione gli scatti dell'involucro 3D appena effettuati?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                caricaImmagini3d()
            End If
            ' The flag is set whether the answer is yes or no, so the envelope-page prompt in
            ' Wizard1_WizardPageChanged does not ask again.
            chiestoAggiuntaScatti3d = True
        End If

        ' Runs even when no new snapshots exist, so snapshots deleted inside the 3D dialog also
        ' leave the building list and dictionary.
        rimuoviScattiEliminati()

    End Sub


    Private Sub pctCopertina_Click(sender As Object, e As EventArgs) Handles pctCopertina.Click
        ' Clicking the cover picture behaves exactly like the "new cover" button.
        btnNuova_copertina.PerformClick()
    End Sub

    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                Handles ListBoxLocalizzazione.DragEnter, ListBoxRilievoImpianto.DragEnter, ListBoxRilievoEdificio.DragEnter, _
                        ListBoxAllegatiAggiuntivi.DragEnter
        ' Any file drop is accepted here; filtering by extension happens in the DragDrop handler.
        If e.Data.GetDataPresent(DataFormats.FileDrop) _
            Then e.Effect = DragDropEffects.All Else _
                e.Effect = DragDropEffects.None
    End Sub


    ''' <summary>
    ''' Shared drop handler: for photo sections each dropped file with an extension accepted by
    ''' testaEstensione and not already a key is added with an empty caption. Unlike the add link,
    ''' the preview is not changed. There is no On Error Resume Next here, so an exception leaves
    ''' this handler.
    ''' </summary>
    Private Sub ListBoxRilievoImpianto_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles ListBoxLocalizzazione.DragDrop, ListBoxRilievoImpianto.DragDrop, ListBoxRilievoEdificio.DragDrop, ListBoxAllegatiAggiuntivi.DragDrop
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        Dim i As Integer

        Select Case sender.tag
            Case 0
                For i = 0 To files.Length - 1

                    If testaEstensione(files(i)) Then
                        If Not dictLocalizzazione.ContainsKey(files(i)) Then

                            dictLocalizzazione.Add(files(i), "")
                            Dim newItem As New listboxCustomItem
                            newItem.Text = System.IO.Path.GetFileName(files(i))
                            newItem.Tag1 = files(i)
                            ListBoxLocalizzazione.Items().Add(newItem)
                        End If
                    End If

                Next
            Case 1
                For i = 0 To files.Length - 1

                    If testaEstensione(files(i)) Then
                        If Not dictRilievoFotoInv.ContainsKey(files(i)) Then
                            dictRilievoFotoInv.Add(files(i), "")
                            Dim newItem As New listboxCustomItem
                            newItem.Text = System.IO.Path.GetFileName(files(i))
                            newItem.Tag1 = files(i)
                            ListBoxRilievoEdificio.Items().Add(newItem)
                        End If
                    End If

                Next
            Case 2
                For i = 0 To files.Length - 1

                    If testaEstensione(files(i)) Then
                        If Not dictRilievoFotoImp.ContainsKey(files(i)) Then
                            dictRilievoFotoImp.Add(files(i), "")
                            Dim newItem As New listboxCustomItem
                            newItem.Text = System.IO.Path.GetFileName(files(i))
                            newItem.Tag1 = files(i)
                            ListBoxRilievoImpianto.Items().Add(newItem)
                        End If
                    End If

                Next
            Case 3
                For i = 0 To files.Length - 1

                    ' The test is case-insensitive, so "Report.DOCX" qualifies. Attachments have
                    ' no dictionary and no duplicate check, so dropping the same file twice lists
                    ' it twice.
                    If files(i).ToLower().EndsWith(".doc") Or files(i).ToLower.EndsWith(".docx") Then
                        Dim newItem As New listboxCustomItem
                        newItem.Text = System.IO.Path.GetFileName(files(i))
                        newItem.Tag1 = files(i)
                        ListBoxAllegatiAggiuntivi.Items.Add(newItem)
                    End If
                Next
        End Select


    End Sub

    ''' <summary>
    ''' Accepts only .bmp, .jpg and .png, compared in lower case: "foto.JPG" passes, while
    ''' "foto.jpeg" and "foto.gif" return False.
    ''' </summary>
    Private Function testaEstensione(ByVal file As String) As Boolean
        Select Case True
            Case file.ToLower.EndsWith(".bmp")
                Return True
            Case file.ToLower.EndsWith(".jpg")
                Return True
            Case file.ToLower.EndsWith(".png")
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Each image, the cover included, is copied into ClGlobal.folderTemp under its own file name
    ''' (numbered when another photo of the same section took it), overwriting any file already there. For example, C:\Foto\a.jpg becomes folderTemp\a.jpg. The
    ''' dictionaries are then rebuilt with the temp paths as keys and the same captions.
    ''' </summary>
    Private Sub salvaImmaginiInTemp()
        On Error Resume Next
        'Copio in temp tutte le immagini contenute nei dictionary

        Dim nuovoNomeImmagine As String
        Dim dictLocalizzazioneTemp As New Dictionary(Of String, String)
        Dim dictRilievoFotoInvTemp As New Dictionary(Of String, String)
        Dim dictRilievoFotoImpTemp As New Dictionary(Of String, String)

        ' Example: a cover of "" gives the temp folder path itself, which differs from "" and does
        ' not exist as a file, so the cover stays "". A cover already in the temp folder equals
        ' its target and is not copied.
        nuovoNomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(nomeImmagineDiagnosi))
        If Not nomeImmagineDiagnosi.Equals(nuovoNomeImmagine) Then
            If IO.File.Exists(nomeImmagineDiagnosi) Then
                IO.File.Copy(nomeImmagineDiagnosi, nuovoNomeImmagine, True)
            Else
                nuovoNomeImmagine = ""
            End If
        End If
        ' Only nomeImmagineDiagnosi takes the temp path; pctCopertina.Tag is left as it was.
        nomeImmagineDiagnosi = nuovoNomeImmagine

        ' Each caption entry is rebuilt under a temp path, checked by nomeLiberoInTemp against
        ' entries already placed in the new dictionary. A source that is already at that path is
        ' kept without copying, and a source missing from disk is dropped together with its
        ' caption by Continue For.
        For Each kvp In dictLocalizzazione
            nuovoNomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            nuovoNomeImmagine = frmStampaDiagnosi.nomeLiberoInTemp(nuovoNomeImmagine, dictLocalizzazioneTemp)
            If Not kvp.Key.Equals(nuovoNomeImmagine) Then
                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeImmagine, True)
                Else
                    Continue For
                End If
            End If
            dictLocalizzazioneTemp.Add(nuovoNomeImmagine, kvp.Value)
        Next

        For Each kvp In dictRilievoFotoInv
            nuovoNomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            nuovoNomeImmagine = frmStampaDiagnosi.nomeLiberoInTemp(nuovoNomeImmagine, dictRilievoFotoInvTemp)
            If Not kvp.Key.Equals(nuovoNomeImmagine) Then
                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeImmagine, True)
                Else
                    Continue For
                End If
            End If
            dictRilievoFotoInvTemp.Add(nuovoNomeImmagine, kvp.Value)
        Next

        For Each kvp In dictRilievoFotoImp
            nuovoNomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(kvp.Key))
            nuovoNomeImmagine = frmStampaDiagnosi.nomeLiberoInTemp(nuovoNomeImmagine, dictRilievoFotoImpTemp)
            If Not kvp.Key.Equals(nuovoNomeImmagine) Then
                If IO.File.Exists(kvp.Key) Then
                    IO.File.Copy(kvp.Key, nuovoNomeImmagine, True)
                Else
                    Continue For
                End If
            End If
            dictRilievoFotoImpTemp.Add(nuovoNomeImmagine, kvp.Value)
        Next

        'Sovrascrivo i dictionary originali con quelli salvati in temp
        dictLocalizzazione = dictLocalizzazioneTemp
        dictRilievoFotoInv = dictRilievoFotoInvTemp
        dictRilievoFotoImp = dictRilievoFotoImpTemp

    End Sub


    Private Sub Wizard1_WizardPageChanged(sender As Object, e As EventArgs) Handles Wizard1.WizardPageChanged
        'se l'utente è arrivato nel tab involucro e non ha ancora scelto se aggiungere o meno gli scatti dell'involucro 3D, glieli faccio aggiungere
        If Wizard1.SelectedPage Is pagInvolucro Then
            If chiestoAggiuntaScatti3d = False Then
                If esistonoNuoviScatti3d() Then
                    If MsgBox("Sono presenti degli scatti dell'involucro 3D, vuoi aggiungerli alla relazione?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        caricaImmagini3d()
                    End If
                    ' The flag is set only when unused snapshots exist. If none exist yet, the
                    ' question is asked again on a later visit to the page.
                    chiestoAggiuntaScatti3d = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks diagnosi_3d_1.png through diagnosi_3d_100.png in ClGlobal.prog.folderTemp and returns
    ''' True at the first existing file whose exact path is not a key of the building dictionary.
    ''' Gaps in the numbering do not stop the scan, and numbers above 100 are never checked.
    ''' </summary>
    Private Function esistonoNuoviScatti3d() As Boolean

        Dim scatti As String = Path.Combine(ClGlobal.prog.folderTemp, "diagnosi_3d_{0}.png")
        Dim nome As String = String.Empty
        Dim nomeSup As String = String.Empty
        For i = 1 To 100
            nome = String.Format(scatti, i.ToString)
            If File.Exists(nome) Then
                If Not dictRilievoFotoInv.ContainsKey(nome) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs the same scan as esistonoNuoviScatti3d and adds each unused snapshot to the building
    ''' section. Its caption is read from a side file named after the image plus ".txt" (for example
    ''' diagnosi_3d_3.png.txt) and is "" when that file is absent.
    ''' </summary>
    Private Sub caricaImmagini3d()

        Dim scatti As String = Path.Combine(ClGlobal.prog.folderTemp, "diagnosi_3d_{0}.png")
        Dim nome As String = String.Empty
        Dim nomeSup As String = String.Empty
        Dim descr As String = ""

        For i = 1 To 100
            nome = String.Format(scatti, i.ToString)
            If File.Exists(nome) Then
                If Not dictRilievoFotoInv.ContainsKey(nome) Then

                    descr = ""
                    If File.Exists(nome & ".txt") Then
                        descr = File.ReadAllText(nome & ".txt")
                    End If

                    dictRilievoFotoInv.Add(nome, descr)
                    Dim newItem As New listboxCustomItem
                    newItem.Text = Path.GetFileName(nome)
                    newItem.Tag1 = nome
                    ListBoxRilievoEdificio.Items.Add(newItem)

                End If
            End If
        Next

        ' Selecting index 0 raises SelectedIndexChanged when the index actually changes, which
        ' loads the first item's preview and caption.
        If ListBoxRilievoEdificio.Items.Count > 0 Then
            ListBoxRilievoEdificio.SelectedIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the building list from the dictionary and keeps only entries whose file still
    ''' exists, in the dictionary's enumeration order. The selection is cleared, while the preview
    ''' and caption box are left as they were.
    ''' </summary>
    Private Sub rimuoviScattiEliminati()


        ListBoxRilievoEdificio.Items.Clear()
        Dim rilievoFotoInv_new As New Dictionary(Of String, String)
        For Each kvp In dictRilievoFotoInv
            If File.Exists(kvp.Key) Then
                If Not rilievoFotoInv_new.ContainsKey(kvp.Key) Then
                    rilievoFotoInv_new.Add(kvp.Key, kvp.Value)
                End If

                Dim newItem As New listboxCustomItem
                newItem.Text = Path.GetFileName(kvp.Key)
                newItem.Tag1 = kvp.Key
                ListBoxRilievoEdificio.Items.Add(newItem)
            End If

        Next
        dictRilievoFotoInv = rilievoFotoInv_new


    End Sub

    ''' <summary>
    ''' After an OK the chosen font and color are shown on butStile itself and fontModificato
    ''' records that a choice was made; a cancel leaves both unchanged.
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles butStile.Click

        If FontDialog1.ShowDialog = DialogResult.OK Then
            fontModificato = True
            butStile.Font = FontDialog1.Font
            butStile.ForeColor = FontDialog1.Color
        End If

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

        ' Draws a silver vertical line at x = 0 from the top of the panel to its full height.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel1.Height)

    End Sub

End Class
