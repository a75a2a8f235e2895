' Fills two DotNetBar item panels from the user's recent-files archive: one tile for each recent
' file and one tile for each distinct folder among them. Aggiorna2 loads the archive, turns its
' entries into MruItem records through GetMruFiles and GetMruPlaces, and builds a clickable button
' for each record through CreateMruFileView and CreateMruPlaceView. Each button stores a path or
' folder in its Tag. A click reads that value back, checks that it still exists on disk, and then
' either raises the shared ApriFile event or opens the folder in the shell. The UI-building
' methods use On Error Resume Next, so a failing statement is skipped and the refresh carries on.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti

Public Class ctrUltimiFiles


    ''' <summary>
    ''' Holds one recent entry split three ways: name, parent folder and full path, all derived from
    ''' the same path string in GetMruFiles and GetMruPlaces.
    ''' </summary>
    Public Class MruItem
        Public FileName As String
        Public Folder As String
        Public Path As String

        Public Sub New(ByVal fileName As String, ByVal folder As String, ByVal Path As String)
            Me.FileName = fileName
            Me.Folder = folder
            Me.Path = Path
        End Sub
    End Class

    ''' <summary>
    ''' Both panels are cleared before they are refilled, so repeated calls replace the tiles
    ''' instead of adding to them. Because of On Error Resume Next, an error part way through leaves
    ''' a panel only partly filled rather than throwing.
    ''' </summary>
    Public Shared Sub Aggiorna2(ByVal recentDocsItemPane As ItemPanel, ByVal recentPlacesItemsPanel As ItemPanel, ByVal tileGrandi As Boolean, Optional estensione As String = "")
        On Error Resume Next
        If recentDocsItemPane.VScrollBar IsNot Nothing Then
            recentDocsItemPane.VScrollBar.SmallChange = 90
            recentDocsItemPane.VScrollBar.LargeChange = 180
        End If

        Dim DATI As Strumenti.Archivi.ArchivioFileRecenti
        ' With an empty extension the default user archive is loaded through an instance call;
        ' otherwise the shared overload returns the archive for that extension.
        If String.IsNullOrEmpty(estensione) Then
            DATI = New Strumenti.Archivi.ArchivioFileRecenti()
            DATI.CaricaArchivioUtente()
        Else
            DATI = TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti.CaricaArchivioUtente(estensione)
        End If

        ' BeginUpdate and EndUpdate bracket the rebuild, so layout runs once after all items are
        ' added instead of once per item.
        recentDocsItemPane.BeginUpdate()
        recentDocsItemPane.Items.Clear()
        Dim mruFiles As MruItem() = GetMruFiles(DATI)
        Dim c As BaseItem
        For Each it As MruItem In mruFiles
            c = CreateMruFileView(it)
            recentDocsItemPane.Items.Add(c)
        Next
        recentDocsItemPane.EndUpdate()
        recentDocsItemPane.Refresh()

        'MRU PLACES
        recentPlacesItemsPanel.BeginUpdate()
        recentPlacesItemsPanel.Items.Clear()
        Dim mruPlaces As MruItem() = GetMruPlaces(DATI)
        ' Places come from the same archive, so each folder shown belongs to at least one file
        ' listed above, in order of first appearance.
        For Each Cartella In mruPlaces
            c = CreateMruPlaceView(Cartella)
            recentPlacesItemsPanel.Items.Add(c)
        Next
        recentPlacesItemsPanel.EndUpdate()

        recentPlacesItemsPanel.Refresh()

        recentPlacesItemsPanel.ItemSpacing = 5
    End Sub

    Private Shared Function CreateMruFileView(ByVal item As MruItem) As BaseItem
        On Error Resume Next
        Dim group As New ItemDockContainer()
        group.LastChildFill = True

        Dim button As New ButtonItem()
        button.ForeColor = Color.Black
        button.ButtonStyle = eButtonStyle.ImageAndText
        ' For .imy files the framed thumbnail is replaced by an unframed one, and when there is no
        ' thumbnail they get the relx placeholder.
        Dim relazione As Boolean = item.FileName.ToLower.EndsWith(".imy")
        ' The thumbnail and notes are found by file name alone, plus ".jpg" or ".txt". Two recent
        ' files with the same name in different folders therefore share one thumbnail and one
        ' notes file.
        Dim a As String = IO.Path.Combine(Strumenti.Programma.Folder_Thumb, IO.Path.GetFileName(item.FileName) & ".jpg")
        Dim b As String = IO.Path.Combine(Strumenti.Programma.Folder_Thumb, IO.Path.GetFileName(item.FileName) & ".txt")
        Dim extra As String = ""

        If IO.File.Exists(b) Then
            extra = IO.File.ReadAllText(b)
            ' Each line of the notes becomes a markup line break plus a leading space, e.g. "a,"
            ' and "b," become "<br/>&nbsp;a,<br/>&nbsp;b," and then lose the final comma below.
            extra = "<br/>&nbsp;" & Replace(extra, vbNewLine, "<br/>&nbsp;")
            ' Only a comma that ends the trimmed text is removed, and the kept text stays trimmed.
            If extra.Trim.EndsWith(",") Then
                extra = Left(extra.Trim, Len(extra.Trim) - 1)
            End If
        End If

        If IO.File.Exists(a) Then
            Dim img As Image = Immagini.Merge(Immagini.Crop(a, Strumenti.Programma.DimensioneThumb.Width, Strumenti.Programma.DimensioneThumb.Height), My.Resources.certificatore_cornice)


            If relazione Then
                img = Immagini.Merge(Immagini.Crop(a, Strumenti.Programma.DimensioneThumb.Width, Strumenti.Programma.DimensioneThumb.Height), Nothing)
            End If
            button.Image = img
        Else
            ' Without a thumbnail, .cerx files get the cerx placeholder, and every other extension
            ' falls through to the relx one.
            If item.FileName.ToLower.EndsWith(".cerx") Then
                button.Image = My.Resources.file_vuoto_cerx
            Else
                button.Image = My.Resources.file_vuoto_relx
            End If

            If relazione Then
                button.Image = My.Resources.file_vuoto_relx
            End If
        End If
        button.Cursor = Cursors.Hand
        ' The text uses DotNetBar markup: the bold file name, then the notes lines, then the
        ' folder in gray on its own line.
        button.Text = "&nbsp;<b><font size=""10"">" + item.FileName + "</font></b>" & extra & "<br/><font color=""Gray"">&nbsp;" & item.Folder & "</font>"

        button.ImagePosition = eImagePosition.Left
        ' The full path travels in Tag and is read back by home_ApriFile when the button is
        ' clicked.
        button.Tag = item.Path
        button.Tooltip = My.Resources.Clicca_per_caricare & item.FileName
        ' Removing the handler before adding it keeps exactly one subscription on the button.
        RemoveHandler button.Click, AddressOf home_ApriFile
        AddHandler button.Click, AddressOf home_ApriFile
        group.SubItems.Add(button)
        Return group
    End Function

    Private Shared Function CreateMruPlaceView(ByVal item As MruItem) As BaseItem
        On Error Resume Next
        Dim group As New ItemDockContainer()
        group.LastChildFill = True

        Dim button As New ButtonItem()
        button.ForeColor = Color.Black
        button.ButtonStyle = eButtonStyle.ImageAndText
        button.ImagePosition = eImagePosition.Left
        ' Takes the last path segment, e.g. "C:\Dati\Progetti" gives "Progetti". When there is no
        ' backslash, InStrRev returns 0 and the whole string is kept.
        Dim dd As String = Mid(item.Folder, InStrRev(item.Folder, "\") + 1)

        button.Text = dd + "<br/><font color=""Gray"">" & item.Folder & "</font>"
        button.Tooltip = My.Resources.Clicca_per_aprire & item.Folder

        button.Image = My.Resources.OpenExistingPlace
        button.Cursor = Cursors.Hand
        button.Tag = item.Folder
        group.SubItems.Add(button)

        RemoveHandler button.Click, AddressOf home_ApriFolder
        AddHandler button.Click, AddressOf home_ApriFolder

        Return group
    End Function
    Private Shared Sub home_ApriFolder(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        ' The sender is late-bound; its Tag holds the folder set in CreateMruPlaceView.
        ApriFolder(sender.tag.ToString)
    End Sub

    Private Shared Sub ApriFolder(ByVal cartella As String)
        On Error Resume Next
        If IO.Directory.Exists(cartella) Then
            Process.Start(cartella)
        Else
            MsgBox(My.Resources.La_cartella & cartella & My.Resources._non_esiste_o_non_è_accessibil, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Subscribers do the actual loading. The event is raised only after the file has been found on
    ''' disk at click time.
    ''' </summary>
    Public Shared Event ApriFile(ByVal nomeFile As String)
    Private Shared Sub home_ApriFile(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim nomefile As String = ""
        nomefile = sender.tag.ToString
        home_ApriFileDaNome(nomefile)
    End Sub
    Private Shared Sub home_ApriFileDaNome(ByVal nomefile As String)
        On Error Resume Next
        ' Existence is checked at click time because a listed file may have been moved or deleted
        ' after the archive was written.
        If Not IO.File.Exists(nomefile) Then
            MsgBox(My.Resources.Il_file_selezionato_non_esiste, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Else
            RaiseEvent ApriFile(nomefile)
        End If
    End Sub
    ''' <summary>
    ''' Keeps the first entry for each folder, in archive order, and skips empty paths; a null
    ''' archive gives an empty array. Folders are compared as plain case-sensitive strings, so
    ''' "C:\A" and "c:\a" produce two tiles.
    ''' </summary>
    Public Shared Function GetMruPlaces(ByVal UltimiFiles As Strumenti.Archivi.ArchivioFileRecenti) As MruItem()
        Dim buffer As New List(Of MruItem)()
        Dim alreadPresent As Boolean
        If UltimiFiles Is Nothing Then
            Return buffer.ToArray()
        End If

        For contatore As Integer = 0 To UltimiFiles.Count - 1

            Dim elemento As String = UltimiFiles.Item(contatore).FilePath
            If elemento <> "" Then
                Dim clickableItem As New MruItem(System.IO.Path.GetFileName(elemento), System.IO.Path.GetDirectoryName(elemento), elemento)
                alreadPresent = False
                For ra As Integer = 0 To buffer.Count - 1
                    If buffer(ra).Folder = clickableItem.Folder Then
                        alreadPresent = True
                        Exit For
                    End If
                Next
                If Not alreadPresent Then

                    buffer.Add(clickableItem)
                End If
            End If
        Next

        Return buffer.ToArray()
    End Function
    ''' <summary>
    ''' Returns one item for each non-empty path, in archive order, without removing duplicates; a
    ''' null archive gives an empty array.
    ''' </summary>
    Public Shared Function GetMruFiles(ByVal UltimiFiles As Strumenti.Archivi.ArchivioFileRecenti) As MruItem()
        Dim buffer As New List(Of MruItem)()


        If UltimiFiles Is Nothing Then
            Return buffer.ToArray()
        End If

        For contatore As Integer = 0 To UltimiFiles.Count - 1

            Dim elemento As String = UltimiFiles.Item(contatore).FilePath
            If elemento <> "" Then
                Dim clickableItem As New MruItem(System.IO.Path.GetFileName(elemento), System.IO.Path.GetDirectoryName(elemento), elemento)


                buffer.Add(clickableItem)
            End If
        Next

        Return buffer.ToArray()
    End Function
End Class
