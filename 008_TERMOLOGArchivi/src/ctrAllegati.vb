' Shows the attachments stored in an XML file under FolderTemp as a grid of image thumbnails, and
' lets the user add, edit, delete and export them. Each editing action reloads the collection from
' disk through CaricaAllegati, changes it, writes it back with SalvaAllegati and rebuilds the
' thumbnails with Aggiorna, so the file on disk is the reference copy. Thumbnails are built in
' collection order. The selected item is marked only by its PictureBox having a FixedSingle
' border. The edit and delete buttons find the selection by scanning for that border and use its
' position as the collection index, and FolderTemp must be set before any of them run.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Allegati

Public Class ctrAllegati

    ''' <summary>
    ''' Root folder. Attachment data lives in its Allegati subfolder as Allegati.xml, and the last
    ''' used category is kept there in lastcat.txt.
    ''' </summary>
    Public Property FolderTemp As String
    ''' <summary>
    ''' Number of thumbnails per row, used by Aggiorna to size each square.
    ''' </summary>
    Public Property Colonne As Integer = 2
    ''' <summary>
    ''' Replaced by a new instance on every load, so a reference held elsewhere is no longer the one
    ''' this control uses after any action.
    ''' </summary>
    Public Property Allegati As clCollezione_Allegati

    ''' <summary>
    ''' Rebuilds all thumbnails from the XML file. idSelezionato is the index to mark and scroll to,
    ''' or -1 for none. Errors are skipped line by line, so a bad index or an unreadable image still
    ''' leaves the rest of the grid built.
    ''' </summary>
    Public Sub Aggiorna(Optional idSelezionato As Integer = -1)
        On Error Resume Next
        ' Old controls are copied into an array before the panel is cleared, then each has its
        ' tooltip detached and its image disposed before the control itself is disposed.
        Dim vecchi(FlowLayoutImmagini.Controls.Count - 1) As Control
        FlowLayoutImmagini.Controls.CopyTo(vecchi, 0)
        FlowLayoutImmagini.Controls.Clear()
        For Each vecchio As Control In vecchi
            SuperToolTip1.SetToolTip(vecchio, Nothing)
            Dim vecchiaBox As PictureBox = TryCast(vecchio, PictureBox)
            If vecchiaBox IsNot Nothing AndAlso vecchiaBox.Image IsNot Nothing Then vecchiaBox.Image.Dispose()
            vecchio.Dispose()
        Next

        Dim filedati As String = Path.Combine(FolderTemp, "Allegati\Allegati.xml")

        CaricaAllegati()

        ' Side of each square thumbnail: the panel width minus the scrollbar and one pixel,
        ' divided by Colonne, less 6. With a 400 px panel, a 17 px scrollbar and 2 columns:
        ' (400-17-1)/2-6 = 185.
        Dim lato As Single = ((FlowLayoutImmagini.Width - SystemInformation.VerticalScrollBarWidth - 1) / Colonne) - 6
        Dim dimImmagine As New Size(lato, lato)

        For I As Integer = 0 To Allegati.Count - 1
            Dim smoothing As SmoothingMode = SmoothingMode.HighQuality

            Dim picture As New PictureBox
            picture.Size = dimImmagine
            picture.Name = "allegato_" & I.ToString
            picture.BorderStyle = BorderStyle.None
            picture.BackColor = Color.White
            picture.Anchor = AnchorStyles.None
            picture.Cursor = Cursors.Hand
            picture.SizeMode = PictureBoxSizeMode.Zoom

            ' Tag keeps the image path for the mouse handler. A missing file still yields an
            ' empty, clickable box, so box positions stay aligned with collection indices.
            picture.Tag = Allegati(I).Immagine

            If File.Exists(Allegati(I).Immagine) Then
                picture.Image = Immagini.CaricaImmagine(Allegati(I).Immagine)
            End If

            AddHandler picture.DoubleClick, AddressOf PictureBoxDoubleClick
            AddHandler picture.MouseDown, AddressOf PictureBoxMouseDown

            FlowLayoutImmagini.Controls.Add(picture)

            ' Right after Add, the count minus one equals I, so this marks the thumbnail whose
            ' index matches idSelezionato.
            If idSelezionato = FlowLayoutImmagini.Controls.Count - 1 Then
                picture.BorderStyle = BorderStyle.FixedSingle
            End If

            Dim infoTooltip As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
            infoTooltip.BackColor = Color.WhiteSmoke
            infoTooltip.BorderColor = Color.Gray
            infoTooltip.Separator = True

            infoTooltip.Header.Font = Programma.fontNuovoBold
            infoTooltip.Header.Text = Allegati(I).Categoria

            infoTooltip.Body.Font = Programma.fontNuovo
            infoTooltip.Body.Text = Allegati(I).Descrizione

            infoTooltip.Footer.Font = Programma.fontNuovo
            infoTooltip.Footer.Text = Allegati(I).Note

            ' The tooltip settings are reapplied for every item. The header, body and footer show
            ' the category, description and notes.
            SuperToolTip1.ToolTipDuration = 20
            SuperToolTip1.UseFading = Syncfusion.Windows.Forms.Tools.SuperToolTip.FadingType.ControlDefault
            SuperToolTip1.Style = Syncfusion.Windows.Forms.Tools.SuperToolTip.SuperToolTipStyle.VS2008
            SuperToolTip1.SetToolTip(picture, infoTooltip)
        Next

        If idSelezionato <> -1 Then
            FlowLayoutImmagini.ScrollControlIntoView(FlowLayoutImmagini.Controls(idSelezionato))
        End If

        FlowLayoutImmagini.Focus()

    End Sub

    ''' <summary>
    ''' Double-click edits the thumbnail. The MouseDown that comes before it has already given this
    ''' box the border that btnModifica looks for.
    ''' </summary>
    Private Sub PictureBoxDoubleClick(sender As Object, e As EventArgs)
        btnModifica.PerformClick()
    End Sub

    ''' <summary>
    ''' Selects the clicked thumbnail by clearing every border and then setting its own. With Shift
    ''' held, it also opens Explorer with the image file highlighted.
    ''' </summary>
    Private Sub PictureBoxMouseDown(sender As Object, e As MouseEventArgs)
        Application.DoEvents()

        On Error Resume Next
        Dim box As PictureBox = CType(sender, PictureBox)
        Dim nomeFile As String = box.Tag

        For Each tmpBox As PictureBox In FlowLayoutImmagini.Controls
            tmpBox.BorderStyle = BorderStyle.None
        Next

        box.BorderStyle = BorderStyle.FixedSingle
        box.Refresh()

        ' When the stored path contains "|", only the text after the first "|" (up to any second
        ' one) is used as the file name.
        If nomeFile.Contains("|") Then nomeFile = Split(nomeFile, "|")(1)

        If My.Computer.Keyboard.ShiftKeyDown Then
            Dim cartella As String = Path.GetDirectoryName(nomeFile)
            Dim percorso As String = Path.GetFileName(nomeFile)
            Process.Start("Explorer.exe", $"/select,{Path.Combine(cartella, percorso)}")
        End If

        sender.Focus()

    End Sub

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        initForm()

    End Sub

    ''' <summary>
    ''' Sets the toolbar renderer, icons and tooltips, and enables dropping files onto the panel. It
    ''' is called once from the constructor.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta()
        Me.btnAggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        Me.btnNuovo.Image = My.Resources.nuovo_
        Me.btnElimina.Image = My.Resources.elimina_16
        Me.btnModifica.Image = My.Resources.modifica_16
        Me.btnEsportaImmagini.Image = My.Resources.salva_16

        btnAggiorna.ToolTipText = My.Resources.Aggiorna_l_elenco_degli_allega
        btnNuovo.ToolTipText = My.Resources.Aggiunge_un_allegato
        btnElimina.ToolTipText = My.Resources.Elimina_l_allegato_selezionato
        btnModifica.ToolTipText = My.Resources.Modifica_l_allegato_selezionat
        FlowLayoutImmagini.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Each dropped file opens its own attachment dialog prefilled with that file. Each confirmed
    ''' attachment is appended and saved at once, so cancelling a later dialog keeps the earlier
    ''' ones.
    ''' </summary>
    Private Sub FlowLayoutImmagini_DragDrop(sender As Object, e As DragEventArgs) Handles FlowLayoutImmagini.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub

        Dim fileList() As String = e.Data.GetData(DataFormats.FileDrop)

        On Error Resume Next
        For i As Integer = 0 To fileList.Length - 1
            Dim frm As New frmAllegato(FolderTemp, fileList(i), "")

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Reloading first makes the append go onto what is currently on disk rather than
                ' onto an older in-memory copy.
                CaricaAllegati()
                Allegati.Add(frm.Allegato)
                SalvaAllegati()
                ' The new entry is last, so Count - 1 selects it and scrolls to it.
                Aggiorna(Me.Allegati.Count - 1)
            End If
            frm.Dispose()

        Next


    End Sub

    ''' <summary>
    ''' Accepts any drag. DragDrop then ignores data that is not a file list.
    ''' </summary>
    Private Sub FlowLayoutImmagini_DragEnter(sender As Object, e As DragEventArgs) Handles FlowLayoutImmagini.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub FlowLayoutImmagini_DragOver(sender As Object, e As DragEventArgs) Handles FlowLayoutImmagini.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub FlowLayoutImmagini_Scroll(sender As Object, e As ScrollEventArgs) Handles FlowLayoutImmagini.Scroll
        FlowLayoutImmagini.Focus()
    End Sub

    Private Sub btnAggiorna_Click(sender As Object, e As EventArgs) Handles btnAggiorna.Click
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Opens an empty attachment dialog, prefilled with the last used category if one was saved.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click

        On Error Resume Next

        Dim frm As New frmAllegato(FolderTemp, "", "")

        'recupero ultima categoria utilizzata
        Dim filecat As String = Path.Combine(FolderTemp, "Allegati\lastcat.txt")

        If File.Exists(filecat) Then
            frm.txtCategoria.Text = File.ReadAllText(filecat)
        End If

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            CaricaAllegati()
            Allegati.Add(frm.Allegato)
            SalvaAllegati()
            ' After the new entry is saved and selected, its category is written to lastcat.txt
            ' for the next new attachment.
            Aggiorna(Me.Allegati.Count - 1)

            'salvo ultima categoria utilizzata
            File.WriteAllText(filecat, frm.Allegato.Categoria)

        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Edits the selected attachment. The selection's position is used as the index into the
    ''' freshly loaded collection, which relies on Aggiorna having built one box per entry in order.
    ''' Nothing happens when no box is selected.
    ''' </summary>
    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
        On Error Resume Next

        Dim selezionato As Integer = -1

        For I As Integer = 0 To FlowLayoutImmagini.Controls.Count - 1
            Dim picture As PictureBox = FlowLayoutImmagini.Controls(I)
            If picture.BorderStyle = BorderStyle.FixedSingle Then
                selezionato = I
                Exit For
            End If
        Next

        If selezionato = -1 Then Exit Sub

        CaricaAllegati()

        Dim frm As New frmAllegato(FolderTemp, "", "")
        ' The collection entry is handed to the dialog. On OK the whole collection is saved and
        ' the grid is rebuilt with the same index still selected.
        frm.Allegato = Allegati(selezionato)

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            SalvaAllegati()
            Aggiorna(selezionato)
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected attachment's image file from disk, removes its
    ''' entry, saves, and rebuilds the grid with nothing selected.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next

        Dim selezionato As Integer = -1

        For I As Integer = 0 To FlowLayoutImmagini.Controls.Count - 1
            Dim picture As PictureBox = FlowLayoutImmagini.Controls(I)
            If picture.BorderStyle = BorderStyle.FixedSingle Then
                selezionato = I
                Exit For
            End If
        Next

        If selezionato = -1 Then Exit Sub

        If MsgBox(My.Resources.Vuoi_eliminare_l_allegato_sele, vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then Exit Sub

        CaricaAllegati()

        If File.Exists(Allegati(selezionato).Immagine) Then
            File.Delete(Allegati(selezionato).Immagine)
        End If

        Allegati.RemoveAt(selezionato)
        SalvaAllegati()
        ' The control is removed at the same index as the entry, keeping both lists aligned until
        ' Aggiorna rebuilds them.
        FlowLayoutImmagini.Controls.RemoveAt(selezionato)
        FlowLayoutImmagini.Refresh()

        Aggiorna()

    End Sub

    ''' <summary>
    ''' Always replaces the collection. When the XML file does not exist, the result is an empty
    ''' collection, so a missing file means no attachments.
    ''' </summary>
    Private Sub CaricaAllegati()
        On Error Resume Next

        Me.Allegati = New clCollezione_Allegati

        Dim filedati As String = Path.Combine(FolderTemp, "Allegati\Allegati.xml")

        If File.Exists(filedati) Then
            Me.Allegati.Carica(filedati)
        End If

    End Sub

    ''' <summary>
    ''' Unlike loading, a failed save is reported to the user in a message box instead of being
    ''' skipped silently.
    ''' </summary>
    Private Sub SalvaAllegati()
        Try
            Dim filedati As String = Path.Combine(FolderTemp, "Allegati\Allegati.xml")
            Me.Allegati.Salva(filedati)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, My.Resources.Attenzione)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the Allegati folder under the program's image folder, copies every existing
    ''' attachment image into it, then opens the folder in the shell. Does nothing when there is no
    ''' XML file.
    ''' </summary>
    Private Sub btnEsportaImmagini_Click(sender As Object, e As EventArgs) Handles btnEsportaImmagini.Click
        On Error Resume Next

        Me.Allegati = New clCollezione_Allegati

        Dim filedati As String = Path.Combine(FolderTemp, "Allegati\Allegati.xml")

        If File.Exists(filedati) Then
            Me.Allegati.Carica(filedati)
        Else
            Exit Sub
        End If

        Dim folder As String = Path.Combine(Strumenti.Programma.Folder_Immagini, "Allegati")

        If Not Directory.Exists(folder) Then
            Directory.CreateDirectory(folder)
        End If

        Dim files() As String = Directory.GetFiles(folder, "*.*", SearchOption.TopDirectoryOnly)

        ' Existing files are removed first, so the folder ends up holding only the current
        ' attachments.
        Strumenti.Programma.EliminaFiles(files)

        For i As Integer = 0 To Me.Allegati.Count - 1
            Dim fileImmagine As String = Me.Allegati(i).Immagine
            If fileImmagine <> "" AndAlso File.Exists(fileImmagine) Then

                ' Copies keep only the file name and overwrite, so two images with the same name
                ' from different folders leave just the later one.
                Dim destFile As String = Path.GetFileName(fileImmagine)
                destFile = Path.Combine(folder, destFile)
                File.Copy(fileImmagine, destFile, True)

            End If
        Next

        Process.Start(folder)

    End Sub

    ''' <summary>
    ''' Draws silver lines along the left, right and bottom edges of the thumbnail panel, just
    ''' outside its bounds.
    ''' </summary>
    Private Sub ctrAllegati_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        On Error Resume Next
        e.Graphics.DrawLine(Pens.Silver, FlowLayoutImmagini.Left - 1, FlowLayoutImmagini.Top, FlowLayoutImmagini.Left - 1, FlowLayoutImmagini.Top + FlowLayoutImmagini.Height)
        e.Graphics.DrawLine(Pens.Silver, FlowLayoutImmagini.Left + FlowLayoutImmagini.Width, FlowLayoutImmagini.Top, FlowLayoutImmagini.Left + FlowLayoutImmagini.Width, FlowLayoutImmagini.Top + FlowLayoutImmagini.Height)
        e.Graphics.DrawLine(Pens.Silver, FlowLayoutImmagini.Left, FlowLayoutImmagini.Top + FlowLayoutImmagini.Height, FlowLayoutImmagini.Left + FlowLayoutImmagini.Width, FlowLayoutImmagini.Top + FlowLayoutImmagini.Height)
    End Sub

    ''' <summary>
    ''' Shared helper that shows the attachment dialog for a given file and category without
    ''' touching any control's collection. The saved last category is put into the category box
    ''' after the dialog is built with the passed one. On OK, the Allegati folder is created if
    ''' needed before the chosen category is saved. The dialog's attachment is returned even when
    ''' the dialog is cancelled.
    ''' </summary>
    Public Shared Function NuovoAllegato(folderTemp As String, fileImmagine As String, categoria As String) As clAllegato
        On Error Resume Next
        Dim frm As New frmAllegato(folderTemp, fileImmagine, categoria)
        Dim filecat As String = Path.Combine(folderTemp, "Allegati\lastcat.txt")

        'recupero ultima categoria utilizzata
        If File.Exists(filecat) Then
            frm.txtCategoria.Text = File.ReadAllText(filecat)
        End If

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not Directory.Exists(Path.GetDirectoryName(filecat)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(filecat))
            End If

            'salvo ultima categoria utilizzata
            File.WriteAllText(filecat, frm.Allegato.Categoria)
        End If

        NuovoAllegato = frm.Allegato
        frm.Dispose()

    End Function

End Class
