' Hosts the photo documentation editor: a tree of chapters and their paragraphs, a thumbnail list
' of the selected section's photos, and a detail page for one photo. Selecting a tree node sets
' capitolo and paragrafo (paragrafo is Nothing when a chapter is chosen), and every photo
' operation reads them to pick which Fotografie list to change. Photos store only file names, and
' the image files sit in the sottoCartella folder under ClGlobal.folderTemp, so adding copies
' files there and EliminaImmaginiNonUsate deletes files that neither project document references.
' Photos move or copy between sections by dragging, and whole chapters or paragraphs can be copied
' into the same position of the project's other document. After each change the list is rebuilt
' with MostraFoto and the tree icons with AggiornaIcone, because list item Tags are positions in
' the current Fotografie list.
Imports System.IO
Imports PDC.Archivio
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.AdvTree
Imports PDC.frmMAIN
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrFoto_Collezione

    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by ButtonX1_Click, after the open tables have been saved.
    ''' </summary>
    Public Event ChiudiEStampa()

    ''' <summary>
    ''' Cleared by Registra and New_Load; nothing in this file sets it to True.
    ''' </summary>
    Public Modificato As Boolean
    ''' <summary>
    ''' The document shown in the tree. copia_click and Mostra compare it by reference with
    ''' frmMAIN.ilProgetto.docs and docs2 to tell which of the two documents is being edited.
    ''' </summary>
    Public docs As clDocumentazioneFotografica
    ''' <summary>
    ''' The chapter selected in the tree, or the parent chapter of the selected paragraph.
    ''' </summary>
    Public capitolo As clDocumentazioneFotograficaCapitolo
    ''' <summary>
    ''' Nothing while a chapter node is selected. Every method that reads or changes photos tests
    ''' this first, to choose between capitolo.Fotografie and paragrafo.Fotografie.
    ''' </summary>
    Public paragrafo As clDocumentazioneFotograficaParagrafo
    ''' <summary>
    ''' Folder under ClGlobal.folderTemp where all photo files are stored; the photo objects keep
    ''' only the file name within it.
    ''' </summary>
    Public sottoCartella = "DocumentazioneFotografica"

    ''' <summary>
    ''' The three table editors are built lazily by mostraTabella the first time they are needed,
    ''' then reused and saved through registraTabelle.
    ''' </summary>
    Public ctrFoto_TabellaVincoli As ctrFoto_Tabella
    Public ctrFoto_TabellaA As ctrFoto_Tabella
    Public ctrFoto_TabellaB As ctrFoto_Tabella


    ''' <summary>
    ''' initForm runs after InitializeComponent because it configures controls that the designer
    ''' creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()

    End Sub

    Private Sub initForm()

        helper.advTree_SistemaColori(AdvTreeCapitoli, True, True, 3)
        AdvTreeCapitoli.AllowDrop = True

        Dim col_c As New DevComponents.AdvTree.ColumnHeader
        ' One fixed-width column holds the node text; any copy button cell is added to the right
        ' of it.
        col_c.Width.Absolute = 365
        AdvTreeCapitoli.Columns.Add(col_c)

        CtrFoto_Pagina1.CtrFoto_Foto1.Navigazione = True

        Tooltip.Tooltip_CreaSuper(btnComprimi, "COMPRIMI", "Chiude tutti i capitoli della relazione", Nothing)
        Tooltip.Tooltip_CreaSuper(btnEspandi, "ESPANDI", "Espande tutti i capitoli della relazione", Nothing)
        Tooltip.Tooltip_CreaSuper(btnAggiornaStruttura, "AGGIORNA", "Ricarica la struttura della relazione", Nothing)
        Tooltip.Tooltip_CreaSuper(btnEliminaImmagineSelezionata, "ELIMINA SELEZIONE", "Elimina le immagini selezionate", Nothing)
        Tooltip.Tooltip_CreaSuper(btnEliminaTutteLeImmagini, "ELIMINA TUTTE", "Elimina tutte le immagini del capitolo o del paragrafo selezionato", Nothing)
        Tooltip.Tooltip_CreaSuper(btnRefreshImmagini, "AGGIORNA", "Aggiorna l'anteprima delle immagini", Nothing)
        Tooltip.Tooltip_CreaSuper(btnAggiungiImmagine, "AGGIUNGI", "Aggiunge una o più immagini al capitolo o al paragrafo selezionati", Nothing)

    End Sub

    Public Sub Registra()
        Modificato = False
    End Sub

    ''' <summary>
    ''' Rebuilds the tree and then clears Modificato, so the reload itself does not count as an
    ''' edit.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        Mostra()

        Modificato = False

    End Sub

    Public Sub Mostra()

        On Error Resume Next

        ' True when this control shows the project's second document; the copy tooltips use it to
        ' name the source and destination reports in the right order.
        Dim fl_dsh = docs Is frmMAIN.ilProgetto.docs2

        Me.AllowDrop = True
        AdvTreeCapitoli.ImageList = ImageList2

        ' BeginUpdate and EndUpdate batch the redraw while every node is rebuilt.
        AdvTreeCapitoli.BeginUpdate()
        AdvTreeCapitoli.Nodes.Clear()

        Dim s As String
        For nc As Integer = 0 To docs.Capitoli.Count - 1

            'Aggiungo il nodo del capitolo
            Dim nodoC As New DevComponents.AdvTree.Node(docs.Capitoli(nc).Nome)
            nodoC.Name = docs.Capitoli(nc).GUID
            ' A chapter node's Tag is its index in docs.Capitoli. advtreecapitoli_AfterSelect,
            ' advtreecapitoli_DragDrop and a paragraph's parent lookup read it back.
            nodoC.Tag = nc
            If docs.Capitoli(nc).Fotografie.Count > 0 Then
                ' Icon 3 marks a section that holds photos, icon 2 an empty one; AggiornaIcone
                ' applies the same rule.
                nodoC.ImageIndex = 3
            Else
                nodoC.ImageIndex = 2
            End If
            nodoC.ImageIndex = nodoC.ImageIndex

            ' The copy button is added only for sections that allow copying. It sits in an extra
            ' cell of the node, and its Tag holds the chapter index for copia_click.
            If docs.Capitoli(nc).PermettiCopia Then
                Dim cellaC As New Cell
                Dim btncopiaC As New DevComponents.DotNetBar.ButtonItem
                btncopiaC.Image = PDC.My.Resources.Resources.copia_16
                btncopiaC.Tag = nc
                s = "Usa questo comando per copiare l’intero capitolo della {0} nella {1}. L'operazione comporta la sovrascrittura di eventuale testo precedentemente inserito nel capitolo di destinazione."
                s = String.Format(s, IIf(fl_dsh, "relazione DNSH", "relazione di Bonus Smart"), IIf(fl_dsh, "relazione di Bonus Smart", "relazione DNSH"))
                Tooltip.Tooltip_CreaSuper(btncopiaC, "COPIA L’INTERO CAPITOLO", s, Nothing)
                AddHandler btncopiaC.Click, AddressOf copia_click
                cellaC.HostedItem = btncopiaC
                nodoC.Cells.Add(cellaC)
            End If

            AdvTreeCapitoli.Nodes.Add(nodoC)

            'Loop nei paragrafi
            For np As Integer = 0 To docs.Capitoli(nc).Paragrafi.Count - 1
                Dim nodoP As New DevComponents.AdvTree.Node(docs.Capitoli(nc).Paragrafi(np).Nome)
                nodoP.Name = docs.Capitoli(nc).Paragrafi(np).GUID
                ' A paragraph node's Tag is its index plus 1000; any Tag of 1000 or more marks a
                ' paragraph. For example, the third paragraph (np = 2) gets Tag 1002. This relies
                ' on there being fewer than 1000 chapters.
                nodoP.Tag = np + 1000
                If docs.Capitoli(nc).Paragrafi(np).Fotografie.Count > 0 Then
                    nodoP.ImageIndex = 3
                Else
                    nodoP.ImageIndex = 2
                End If
                nodoP.ImageIndex = nodoP.ImageIndex

                If docs.Capitoli(nc).Paragrafi(np).PermettiCopia Then
                    Dim cellaP As New Cell
                    Dim btncopiaP As New DevComponents.DotNetBar.ButtonItem
                    btncopiaP.Image = PDC.My.Resources.Resources.copia_16
                    ' A paragraph button's Tag is "chapter;paragraph", for example "1;2".
                    ' copia_click uses the semicolon to tell it apart from a chapter button.
                    btncopiaP.Tag = nc & ";" & np
                    s = "Usa questo comando per copiare l’intero paragrafo selezionato dalla {0} nella {1}. L’operazione comporta la sovrascrittura di eventuale testo precedentemente inserito nel paragrafo di destinazione."
                    s = String.Format(s, IIf(fl_dsh, "relazione DNSH", "relazione di Bonus Smart"), IIf(fl_dsh, "relazione di Bonus Smart", "relazione DNSH"))
                    Tooltip.Tooltip_CreaSuper(btncopiaP, "COPIA L’INTERO PARAGRAFO", s, Nothing)
                    AddHandler btncopiaP.Click, AddressOf copia_click
                    cellaP.HostedItem = btncopiaP
                    nodoP.Cells.Add(cellaP)
                End If

                nodoC.Nodes.Add(nodoP)

            Next

        Next

        AdvTreeCapitoli.EndUpdate()

        ' Selecting the first node fires advtreecapitoli_AfterSelect, which loads that chapter's
        ' editor and photos.
        If AdvTreeCapitoli.Nodes.Count > 0 Then
            AdvTreeCapitoli.SelectedNode = AdvTreeCapitoli.Nodes.Item(0)
        End If

    End Sub

    ''' <summary>
    ''' Recolours the icons without rebuilding the tree. It assumes the nodes are still in the same
    ''' order as docs.Capitoli and each chapter's Paragrafi, because it matches them by position.
    ''' </summary>
    Public Sub AggiornaIcone()

        On Error Resume Next

        Dim n As DevComponents.AdvTree.Node

        AdvTreeCapitoli.BeginUpdate()

        For nc As Integer = 0 To AdvTreeCapitoli.Nodes.Count - 1
            n = AdvTreeCapitoli.Nodes(nc)
            If docs.Capitoli(nc).Fotografie.Count > 0 Then
                n.ImageIndex = 3
            Else
                n.ImageIndex = 2
            End If
            n.ImageIndex = n.ImageIndex
            For np As Integer = 0 To n.Nodes.Count - 1
                Dim n1 As DevComponents.AdvTree.Node
                n1 = n.Nodes(np)
                If docs.Capitoli(nc).Paragrafi(np).Fotografie.Count > 0 Then
                    n1.ImageIndex = 3
                Else
                    n1.ImageIndex = 2
                End If
                n1.ImageIndex = n1.ImageIndex
            Next
        Next

        AdvTreeCapitoli.EndUpdate()

    End Sub

    ''' <summary>
    ''' Rebuilds the thumbnail list for the current section. List item i, image i and Fotografie(i)
    ''' always match, and each item's Tag stores i so that selection, deletion and drag handlers can
    ''' find the photo object.
    ''' </summary>
    Private Sub MostraFoto()

        On Error Resume Next

        Dim i As Integer

        ImageList1.Images.Clear()
        ListViewFoto.Items.Clear()
        ' Thumbnails are loaded into a 130 by 130 rectangle and then resized to the ImageList's
        ' 130 by 130 size, so every item has the same footprint.
        Dim r As New Rectangle(0, 0, 130, 130)

        Dim pth As String = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella)

        ImageList1.ImageSize = New Size(130, 130)

        Dim LF As List(Of clDocumentazioneFotograficaFoto)
        ' The photo page can be edited only when the section's Permessi is foto or foto_e_testo;
        ' other permission values disable it.
        If paragrafo Is Nothing Then
            LF = capitolo.Fotografie
            CtrFoto_Pagina1.Enabled = (capitolo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto Or capitolo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo)
        Else
            LF = paragrafo.Fotografie
            CtrFoto_Pagina1.Enabled = (paragrafo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto Or paragrafo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo)
        End If

        For i = 0 To LF.Count - 1
            ImageList1.Images.Add(Immagini.ResizeImage(Immagini.CaricaImmagineThumb(IO.Path.Combine(pth, LF.Item(i).Nome), r), 130, 130))
            ListViewFoto.Items.Add(New ListViewItem(LF.Item(i).Nome))
            ' The label shows Codice when one is set, otherwise the file name;
            ' CtrFoto_Pagina1_Aggiorna applies the same rule after an edit.
            ListViewFoto.Items(i).Text = IIf(LF.Item(i).Codice <> "", LF.Item(i).Codice, LF.Item(i).Nome)
            ListViewFoto.Items(i).Name = LF.Item(i).Nome
            ListViewFoto.Items(i).Tag = i
            ListViewFoto.Items(i).ImageIndex = i
            ListViewFoto.Items(i).StateImageIndex = i
        Next

        ' Clears the detail page, because after a rebuild no item is selected yet.
        CtrFoto_Pagina1.foto = Nothing
        CtrFoto_Pagina1.new_load()

    End Sub

    ''' <summary>
    ''' Removes the selected photos from the current section's list. The objects are collected first
    ''' and removed afterwards, because removing by position while reading Tags would shift the
    ''' later positions. The remaining items keep stale Tags until the caller runs MostraFoto.
    ''' </summary>
    Private Sub Elimina()

        On Error Resume Next

        ' Nothing is selected, so there is nothing to delete and no question is asked.
        If ListViewFoto.SelectedItems.Count = 0 Then Exit Sub

        If MsgBox("Elimino le foto selezionate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim lf As New List(Of clDocumentazioneFotograficaFoto)
        Dim lfl As New List(Of ListViewItem)

        Dim posizione As Integer
        For n As Integer = 0 To ListViewFoto.SelectedItems.Count - 1
            posizione = ListViewFoto.SelectedItems(n).Tag
            If paragrafo Is Nothing Then
                lf.Add(capitolo.Fotografie(posizione))
            Else
                lf.Add(paragrafo.Fotografie(posizione))
            End If
            lfl.Add(ListViewFoto.SelectedItems(n))
        Next

        For i = 0 To lf.Count - 1
            If paragrafo Is Nothing Then
                capitolo.Fotografie.Remove(lf.Item(i))
            Else
                paragrafo.Fotografie.Remove(lf.Item(i))
            End If
        Next

        For i = 0 To lfl.Count - 1
            ListViewFoto.Items.Remove(lfl(i))
        Next

    End Sub

    ''' <summary>
    ''' Empties the current section's photo list after confirmation. Only the list entries go; the
    ''' files stay in the temp folder until EliminaImmaginiNonUsate runs.
    ''' </summary>
    Private Sub EliminaTutti()

        On Error Resume Next

        Dim t As String
        If paragrafo Is Nothing Then
            t = capitolo.Nome
        Else
            t = paragrafo.Nome
        End If

        If MsgBox(String.Format("Elimino tutti le immagini di {0}?", t), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.No Then
            Exit Sub
        End If

        If paragrafo Is Nothing Then
            capitolo.Fotografie.Clear()
        Else
            paragrafo.Fotografie.Clear()
        End If

        ListViewFoto.Items.Clear()

        ' Mostra rebuilds the whole tree so the emptied section's icon changes, and it reselects
        ' the first chapter.
        Mostra()

    End Sub

    ''' <summary>
    ''' Deletes every file directly in the photo folder that no photo in either project document
    ''' names. It reads frmMAIN.ilProgetto.docs and docs2 rather than this control's docs, so images
    ''' used by the other report are kept.
    ''' </summary>
    Public Sub EliminaImmaginiNonUsate()

        On Error Resume Next

        Dim pth As String = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella)

        Dim ListFoto As New List(Of String)

        For nc As Integer = 0 To frmMAIN.ilProgetto.docs.Capitoli.Count - 1
            For n As Integer = 0 To frmMAIN.ilProgetto.docs.Capitoli(nc).Fotografie.Count - 1
                ' Paths are lower-cased both here and in the check below, so a file matches its
                ' photo whatever the letter case.
                ListFoto.Add(IO.Path.Combine(pth, frmMAIN.ilProgetto.docs.Capitoli(nc).Fotografie(n).Nome).ToLower)
            Next
            For np As Integer = 0 To frmMAIN.ilProgetto.docs.Capitoli(nc).Paragrafi.Count - 1
                For n As Integer = 0 To frmMAIN.ilProgetto.docs.Capitoli(nc).Paragrafi(np).Fotografie.Count - 1
                    ListFoto.Add(IO.Path.Combine(pth, frmMAIN.ilProgetto.docs.Capitoli(nc).Paragrafi(np).Fotografie(n).Nome).ToLower)
                Next
            Next
        Next

        For nc As Integer = 0 To frmMAIN.ilProgetto.docs2.Capitoli.Count - 1
            For n As Integer = 0 To frmMAIN.ilProgetto.docs2.Capitoli(nc).Fotografie.Count - 1
                ListFoto.Add(IO.Path.Combine(pth, frmMAIN.ilProgetto.docs2.Capitoli(nc).Fotografie(n).Nome).ToLower)
            Next
            For np As Integer = 0 To frmMAIN.ilProgetto.docs2.Capitoli(nc).Paragrafi.Count - 1
                For n As Integer = 0 To frmMAIN.ilProgetto.docs2.Capitoli(nc).Paragrafi(np).Fotografie.Count - 1
                    ListFoto.Add(IO.Path.Combine(pth, frmMAIN.ilProgetto.docs2.Capitoli(nc).Paragrafi(np).Fotografie(n).Nome).ToLower)
                Next
            Next
        Next

        If IO.Directory.Exists(pth) Then

            ' Only the top level is scanned; subfolders and their files are left alone.
            Dim lffd = My.Computer.FileSystem.GetFiles(pth, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            Dim lff As New List(Of String)
            For Each f As String In lffd
                If Not ListFoto.Contains(f.ToLower) Then lff.Add(f)
            Next

            ' Doomed files are gathered first and deleted in a second loop, so the listing is not
            ' changed while it is being read.
            For Each f As String In lff
                If File.Exists(f) Then
                    File.Delete(f)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Adds a photo for the file name of nf to the current section, unless a photo with that URL is
    ''' already there; a duplicate is skipped silently. Only the bare file name is kept, because the
    ''' file has already been copied into the photo folder.
    ''' </summary>
    Private Sub AggiungiAElenco(nf As String)

        Dim f As clDocumentazioneFotograficaFoto

        Try
            If paragrafo Is Nothing Then
                f = (From p As clDocumentazioneFotograficaFoto In capitolo.Fotografie Where p.URL = Path.GetFileName(nf)).FirstOrDefault
                If f IsNot Nothing Then Exit Sub
                ' Both constructor arguments are set to the same file name.
                capitolo.Fotografie.Add(New clDocumentazioneFotograficaFoto(Path.GetFileName(nf), Path.GetFileName(nf)))
            Else
                f = (From p As clDocumentazioneFotograficaFoto In paragrafo.Fotografie Where p.URL = Path.GetFileName(nf)).FirstOrDefault
                If f IsNot Nothing Then Exit Sub
                paragrafo.Fotografie.Add(New clDocumentazioneFotograficaFoto(Path.GetFileName(nf), Path.GetFileName(nf)))
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick images, copies them into the photo folder and adds them to the current
    ''' section. It then refreshes the icons and the list and selects the first chosen file.
    ''' </summary>
    Private Sub ChiediUnIMG()

        Dim fl As String() = ChiediEIncorporaUnIMG(sottoCartella)

        ' ChiediEIncorporaUnIMG returns a single empty string when nothing was chosen, so both
        ' checks are needed before anything is added.
        If fl.Length > 0 AndAlso fl(0) <> "" Then
            For Each f As String In fl
                AggiungiAElenco(f)
            Next
            AggiornaIcone()
            MostraFoto()
            ' Seleziona matches on the item text, which for a newly added photo is its file name.
            Seleziona(ListViewFoto, Path.GetFileName(fl(0)))
        End If

    End Sub

    ''' <summary>
    ''' Asks for one or more images and copies them into sottocartella under the temp folder. It
    ''' returns the original selected paths, not the copied ones, or {""} when the selection is
    ''' empty.
    ''' </summary>
    Public Shared Function ChiediEIncorporaUnIMG(sottocartella As String) As String()

        On Error Resume Next

        'Chiede il file da incorporare

        Dim filenames As String() = ChiediIMG("", "Seleziona un'immagine")

        If filenames.Length = 0 Then Return {""}

        'copia il file nella cartella temporanea
        CopiaFile(filenames, sottocartella)

        Return filenames


    End Function

    ''' <summary>
    ''' Opens a multi-select image picker, starting in the user's Pictures folder when _folder is
    ''' empty. FileNames holds every selected path.
    ''' </summary>
    Public Shared Function ChiediIMG(_folder As String, _titolo As String) As String()

        'Chiede il file da incorporare

        Dim fd As New OpenFileDialog
        fd.Title = _titolo
        fd.InitialDirectory = IIf(_folder = "", Environment.GetFolderPath(Environment.SpecialFolder.MyPictures), _folder)
        fd.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png"
        fd.DefaultExt = ".JPG"
        fd.CheckPathExists = True
        fd.FileName = ""
        fd.Multiselect = True

        If fd.ShowDialog Then
            Return fd.FileNames
        Else
            Return {}
        End If

    End Function

    ''' <summary>
    ''' Copies each existing file in lista into sottoCartella under ClGlobal.folderTemp, keeping its
    ''' file name and overwriting any file of that name already there. Paths that do not exist are
    ''' skipped. Example: C:\foto\a.jpg becomes folderTemp\&lt;sottoCartella&gt;\a.jpg. The return
    ''' value is the destination path of the first existing file, or "" if none existed.
    ''' </summary>
    Public Shared Function CopiaFile(lista As String(), sottoCartella As String) As String

        On Error Resume Next

        Dim primoFileCopiato = ""

        Dim f1 As String
        Dim f As String

        f1 = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella)
        ' Creates the destination folder on first use, so the copies below have somewhere to go.
        If Not IO.Directory.Exists(f1) Then IO.Directory.CreateDirectory(f1)

        For Each fl As String In lista

            f = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella & "\" & IO.Path.GetFileName(fl))

            If File.Exists(fl) Then

                ' When the source already is the destination file, the delete-then-copy is
                ' skipped, because deleting the target would destroy the source.
                If Not String.Equals(IO.Path.GetFullPath(fl), IO.Path.GetFullPath(f), StringComparison.OrdinalIgnoreCase) Then
                    If File.Exists(f) Then File.Delete(f)
                    File.Copy(fl, f)
                End If

                ' The first existing file is recorded even when no copy was needed.
                If primoFileCopiato = "" Then primoFileCopiato = f

            End If

        Next

        Return primoFileCopiato

    End Function

    ''' <summary>
    ''' Selects only the first item whose Text equals nome exactly, after clearing any earlier
    ''' selection.
    ''' </summary>
    Public Shared Sub Seleziona(dove As ListView, nome As String)

        On Error Resume Next

        dove.SelectedItems.Clear()

        For Each itm As ListViewItem In dove.Items
            If itm.Text = nome Then
                itm.Selected = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' DragEventArgs gives screen coordinates; they are turned into tree client coordinates before
    ''' the hit test. It returns Nothing when the point is not over a node.
    ''' </summary>
    Public Function GetNodoAtXY(ByVal x As Single, ByVal y As Single) As Node

        On Error Resume Next

        Dim p As New Point
        p = AdvTreeCapitoli.PointToClient(New Point(x, y)) ' without this step the below wont give meaningful results!
        Dim n As Node = AdvTreeCapitoli.GetNodeAt(p)

        Return n

    End Function

#Region "Controlli"

    ''' <summary>
    ''' Deletion runs first; the icon refresh and list rebuild then bring icons and item Tags back
    ''' in line with the changed list.
    ''' </summary>
    Private Sub btnCapitoli_Pallini_EliminaSelezione_Click(sender As Object, e As EventArgs) Handles btnEliminaImmagineSelezionata.Click
        Elimina()
        AggiornaIcone()
        MostraFoto()
    End Sub

    Private Sub btnCapitoli_Pallini_EliminaTutti_Click(sender As Object, e As EventArgs) Handles btnEliminaTutteLeImmagini.Click
        EliminaTutti()
        AggiornaIcone()
        MostraFoto()
    End Sub

    Private Sub btnCapitoli_Pallini_Aggiorna_Click(sender As Object, e As EventArgs) Handles btnRefreshImmagini.Click
        MostraFoto()
        AggiornaIcone()
    End Sub

    Private Sub btnCapitolo_NuovaImmagine_Click(sender As Object, e As EventArgs) Handles btnAggiungiImmagine.Click
        ChiediUnIMG()
    End Sub

    ''' <summary>
    ''' The last selected item is shown in the detail page; its Tag is its position in the current
    ''' section's Fotografie.
    ''' </summary>
    Private Sub ListViewFoto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewFoto.SelectedIndexChanged
        On Error Resume Next

        If ListViewFoto.SelectedItems.Count = 0 Then Exit Sub

        Dim posizione As Integer = ListViewFoto.SelectedItems(ListViewFoto.SelectedItems.Count - 1).Tag
        Dim F As clDocumentazioneFotograficaFoto

        If paragrafo Is Nothing Then
            F = capitolo.Fotografie(posizione)
        Else
            F = paragrafo.Fotografie(posizione)
        End If

        CtrFoto_Pagina1.foto = F
        CtrFoto_Pagina1.new_load()

    End Sub

    ''' <summary>
    ''' Moves to the next photo and wraps to the first after the last. With 5 items, index 4 goes to
    ''' 0. Changing the selection fires ListViewFoto_SelectedIndexChanged, which loads the photo.
    ''' </summary>
    Private Sub CtrFoto_Pagina1_Dopo(sender As Object, e As EventArgs) Handles CtrFoto_Pagina1.Dopo
        On Error Resume Next

        If ListViewFoto.SelectedItems.Count = 0 Then Exit Sub

        Dim n As Integer = ListViewFoto.SelectedItems(0).Index

        If n < ListViewFoto.Items.Count - 1 Then
            n += 1
        Else
            n = 0
        End If

        ListViewFoto.SelectedItems.Clear()
        ListViewFoto.Items(n).Selected = True
        ListViewFoto.Items(n).EnsureVisible()

    End Sub

    ''' <summary>
    ''' Moves to the previous photo and wraps to the last from the first. With 5 items, index 0 goes
    ''' to 4.
    ''' </summary>
    Private Sub CtrFoto_Pagina1_Prima(sender As Object, e As EventArgs) Handles CtrFoto_Pagina1.Prima
        On Error Resume Next

        If ListViewFoto.SelectedItems.Count = 0 Then Exit Sub

        Dim n As Integer = ListViewFoto.SelectedItems(0).Index

        If n > 0 Then
            n -= 1
        Else
            n = ListViewFoto.Items.Count - 1
        End If

        ListViewFoto.SelectedItems.Clear()
        ListViewFoto.Items(n).Selected = True
        ListViewFoto.Items(n).EnsureVisible()

    End Sub

    ''' <summary>
    ''' Keeps the label of the edited item in step with the page, using the same Codice-or-Nome rule
    ''' as MostraFoto.
    ''' </summary>
    Private Sub CtrFoto_Pagina1_Aggiorna(sender As Object, e As EventArgs) Handles CtrFoto_Pagina1.Aggiorna
        On Error Resume Next

        If ListViewFoto.SelectedItems.Count > 0 Then
            If CtrFoto_Pagina1.foto.Codice <> "" Then
                ListViewFoto.SelectedItems(0).Text = CtrFoto_Pagina1.foto.Codice
            Else
                ListViewFoto.SelectedItems(0).Text = CtrFoto_Pagina1.foto.Nome
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the marker string "sposta" is dragged; advtreecapitoli_DragDrop reads the actual photos
    ''' from the list's current selection.
    ''' </summary>
    Private Sub ListViewFoto_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles ListViewFoto.ItemDrag
        Me.ListViewFoto.DoDragDrop("sposta", DragDropEffects.All)
    End Sub

    ''' <summary>
    ''' Accepts only string data over a node. Copy is chosen when Ctrl or Shift is the only modifier
    ''' held, otherwise Move; DragDrop applies the same test when it decides whether to remove the
    ''' originals.
    ''' </summary>
    Private Sub advtreecapitoli_DragOver(sender As Object, e As DragEventArgs) Handles AdvTreeCapitoli.DragOver, AdvTreeCapitoli.DragEnter
        On Error Resume Next

        e.Effect = DragDropEffects.None

        Dim n As Node = GetNodoAtXY(e.X, e.Y)
        If n Is Nothing Then Exit Sub

        If e.Data.GetDataPresent(GetType(String)) Then

            If System.Windows.Forms.Control.ModifierKeys = Keys.Control Or System.Windows.Forms.Control.ModifierKeys = Keys.Shift Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If

        Else

            e.Effect = DragDropEffects.None

        End If

        ' Tag "A" makes advtreecapitoli_AfterSelect ignore this selection. The node under the
        ' cursor is highlighted without changing capitolo and paragrafo in the middle of a drag.
        AdvTreeCapitoli.Tag = "A"
        AdvTreeCapitoli.SelectedNode = n
        AdvTreeCapitoli.Tag = ""

    End Sub

    Private Sub advtreecapitoli_DragLeave(sender As Object, e As EventArgs) Handles AdvTreeCapitoli.DragLeave
        On Error Resume Next

        ' The selection goes back to the section that capitolo and paragrafo point at.
        Dim nome As String = If(paragrafo Is Nothing, capitolo.GUID, paragrafo.GUID)
        ' Node Names are section GUIDs, set in Mostra, so a recursive search finds either a
        ' chapter or a paragraph.
        Dim trovati = AdvTreeCapitoli.Nodes.Find(nome, True)
        If trovati.Length > 0 Then
            AdvTreeCapitoli.Tag = "A"
            AdvTreeCapitoli.SelectedNode = trovati(0)
            AdvTreeCapitoli.Tag = ""
        End If

    End Sub

    ''' <summary>
    ''' Handles a drop of selected photos onto a chapter or paragraph node. Clones of the photos are
    ''' appended to the target section, and in Move mode the originals are then removed from the
    ''' current section. The tree is rebuilt and the target node reselected.
    ''' </summary>
    Private Sub advtreecapitoli_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTreeCapitoli.DragDrop

        On Error Resume Next

        Dim s As String = e.Data.GetData("Text")

        If s = "sposta" Then

            Dim n As Node = GetNodoAtXY(e.X, e.Y)
            If n Is Nothing Then Exit Sub

            Dim posizione As Integer

            ' The photo objects are collected before any list changes, so the positions read from
            ' the item Tags are still valid.
            Dim lf As New List(Of clDocumentazioneFotograficaFoto)
            For z As Integer = 0 To ListViewFoto.SelectedItems.Count - 1
                posizione = ListViewFoto.SelectedItems(z).Tag
                If paragrafo Is Nothing Then
                    lf.Add(capitolo.Fotografie(posizione))
                Else
                    lf.Add(paragrafo.Fotografie(posizione))
                End If
            Next

            Dim nNome = n.Name
            Dim nnp As String = ""
            Dim indice As Integer = n.Tag

            ' A Tag below 1000 is a chapter index. Otherwise it is a paragraph index plus 1000,
            ' and the parent chapter node's Tag gives the chapter index.
            If indice < 1000 Then
                'documenti
                For z As Integer = 0 To lf.Count - 1
                    docs.Capitoli(indice).Fotografie.Add(lf(z).Clone)
                Next
            Else
                indice -= 1000
                Dim indiceP As Integer = n.Parent.Tag
                For z As Integer = 0 To lf.Count - 1
                    docs.Capitoli(indiceP).Paragrafi(indice).Fotografie.Add(lf(z).Clone)
                Next
                ' nnp is only a flag here: non-empty means the target was a paragraph.
                nnp = n.Parent.Name
            End If

            ' Without Ctrl or Shift the drop is a move, so the originals are removed. Dropping
            ' onto the section being shown therefore moves those photos to the end of its list.
            If Not (System.Windows.Forms.Control.ModifierKeys = Keys.Control Or System.Windows.Forms.Control.ModifierKeys = Keys.Shift) Then
                If paragrafo Is Nothing Then
                    For Each l As clDocumentazioneFotograficaFoto In lf
                        capitolo.Fotografie.Remove(l)
                    Next
                Else
                    For Each l As clDocumentazioneFotograficaFoto In lf
                        paragrafo.Fotografie.Remove(l)
                    Next
                End If
            End If

            ' New_Load rebuilds the tree, which selects the first chapter, so the target node is
            ' selected again below.
            New_Load()

            If nnp = "" Then
                ' A chapter is found among the top-level nodes; a paragraph needs the recursive
                ' search.
                AdvTreeCapitoli.SelectedNode = AdvTreeCapitoli.Nodes.Find(nNome, False)(0)
            Else
                AdvTreeCapitoli.SelectedNode = AdvTreeCapitoli.Nodes.Find(nNome, True)(0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Refuses drops on these panels, so photos can only be dropped on tree nodes.
    ''' </summary>
    Private Sub Panel2_DragEnter(sender As Object, e As DragEventArgs) Handles SplitContainerRelazioneFoto.DragEnter, PanelToolbarFotografie.DragEnter
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Makes the clicked node the current section. It saves any open table, shows the chapter or
    ''' paragraph editor, picks the table view and reloads the photo list. Selections made with Tag
    ''' "A" during a drag are ignored.
    ''' </summary>
    Private Sub advtreecapitoli_AfterSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTreeCapitoli.AfterNodeSelect
        On Error Resume Next

        If e.Node Is Nothing Then Exit Sub

        If AdvTreeCapitoli.Tag = "A" Then Exit Sub

        Dim indice As Integer = e.Node.Tag

        Dim permessi As Boolean

        ' Tables are saved before capitolo and paragrafo change, so edits are stored against the
        ' section being left.
        registraTabelle()

        If indice >= 1000 Then

            ' The parent chapter's Tag gives the chapter index for the paragraph found by Tag
            ' minus 1000.
            Dim indiceC As Integer = e.Node.Parent.Tag

            capitolo = docs.Capitoli(indiceC)

            paragrafo = capitolo.Paragrafi(indice - 1000)

            CtrFoto_Paragrafo1.Visible = True
            CtrFoto_Paragrafo1.paragrafo = paragrafo
            CtrFoto_Paragrafo1.New_Load()

            CtrFoto_Capitolo1.Visible = False

            ' Text editing is allowed only for testo or foto_e_testo; the panel is enabled from
            ' this at the end.
            permessi = paragrafo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo Or paragrafo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

            ' The condition comes down to Permessi being tabellaVincoli, tabellaA or tabellaB;
            ' those show their table, and any other value shows the normal editor.
            If Not (paragrafo.Permessi <> clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaVincoli AndAlso paragrafo.Permessi <> clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaA) OrElse paragrafo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaB Then
                mostraTabella(paragrafo.Permessi)
            Else
                nascondiTabelle()
            End If

        Else

            capitolo = docs.Capitoli(indice)
            ' Setting paragrafo to Nothing is what makes later photo operations act on the
            ' chapter's own list.
            paragrafo = Nothing

            CtrFoto_Paragrafo1.Visible = False

            CtrFoto_Capitolo1.Capitolo = capitolo
            CtrFoto_Capitolo1.Visible = True
            CtrFoto_Capitolo1.New_Load()

            permessi = capitolo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.testo Or capitolo.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
            nascondiTabelle()

        End If

        PanelCapitoloParagrafo.Enabled = e.Node IsNot Nothing And permessi

        MostraFoto()

    End Sub

    ''' <summary>
    ''' One handler for three buttons, dispatched by which button sent the click.
    ''' </summary>
    Private Sub btnEspandi_Click(sender As Object, e As EventArgs) Handles btnComprimi.Click, btnEspandi.Click, btnAggiornaStruttura.Click
        On Error Resume Next

        Select Case True
            Case sender Is btnComprimi
                AdvTreeCapitoli.CollapseAll()
            Case sender Is btnEspandi
                AdvTreeCapitoli.ExpandAll()
            Case sender Is btnAggiornaStruttura
                New_Load()
        End Select

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click

        ' Open tables are saved before the close-and-print event, so the printout sees their
        ' content.
        registraTabelle()

        RaiseEvent ChiudiEStampa()
    End Sub

    ''' <summary>
    ''' Copies the chapter or paragraph whose button was clicked into the same chapter and paragraph
    ''' indexes of the project's other document. The direction depends on which document this
    ''' control shows, and both documents are expected to have matching structures.
    ''' </summary>
    Private Sub copia_click(sender As Object, e As EventArgs)
        Dim docOrigine As clDocumentazioneFotografica
        Dim docDestinazione As clDocumentazioneFotografica

        If docs Is frmMAIN.ilProgetto.docs Then
            docOrigine = frmMAIN.ilProgetto.docs
            docDestinazione = frmMAIN.ilProgetto.docs2
        Else
            docOrigine = frmMAIN.ilProgetto.docs2
            docDestinazione = frmMAIN.ilProgetto.docs
        End If

        Dim bt As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        Dim n As Integer
        ' An integer Tag from a chapter button converts to a string without a semicolon, so the
        ' chapter branch is taken.
        If CType(bt.Tag, String).Contains(";") Then
            n = CType(bt.Tag, String).Split(";")(0)
            Dim np As Integer = CType(bt.Tag, String).Split(";")(1)
            copiaParagrafo(docOrigine.Capitoli(n).Paragrafi(np), docDestinazione.Capitoli(n).Paragrafi(np))
        Else
            n = bt.Tag
            copiaCapitolo(docOrigine.Capitoli(n), docDestinazione.Capitoli(n))
        End If

    End Sub

    ''' <summary>
    ''' Replaces the destination's description and photos with copies of the source's. Each photo
    ''' file is duplicated as &lt;name&gt;_copia&lt;ext&gt; in the photo folder, so the two
    ''' documents do not share a file. For example, a.jpg becomes a_copia.jpg, and copying again
    ''' overwrites that same file.
    ''' </summary>
    Private Sub copiaParagrafo(sorgente As clDocumentazioneFotograficaParagrafo, destinazione As clDocumentazioneFotograficaParagrafo)
        On Error Resume Next

        destinazione.Descrizione = sorgente.Descrizione
        ' Earlier destination photos are dropped from the list; their files stay until
        ' EliminaImmaginiNonUsate runs.
        destinazione.Fotografie.Clear()

        Dim nuovourl As String
        Dim foto As clDocumentazioneFotograficaFoto

        Dim pth As String = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella)

        For i As Integer = 0 To sorgente.Fotografie.Count - 1

            foto = New clDocumentazioneFotograficaFoto
            foto.Nome = sorgente.Fotografie(i).Nome

            Dim pth1 As String = IO.Path.Combine(pth, sorgente.Fotografie(i).URL)
            ' A source photo whose file is missing is skipped, so the destination can end up with
            ' fewer photos.
            If File.Exists(pth1) Then

                nuovourl = IO.Path.Combine(pth, IO.Path.GetFileNameWithoutExtension(sorgente.Fotografie(i).URL) & "_copia" & IO.Path.GetExtension(sorgente.Fotografie(i).URL))

                File.Copy(pth1, nuovourl, True)
                foto.URL = IO.Path.GetFileName(nuovourl)
                foto.Nome = IO.Path.GetFileName(nuovourl)

            Else
                Continue For
            End If

            foto.Descrizione = sorgente.Fotografie(i).Descrizione
            foto.Codice = sorgente.Fotografie(i).Codice

            destinazione.Fotografie.Add(foto)
        Next

    End Sub

    ''' <summary>
    ''' Does what copiaParagrafo does for the chapter's own photos, then copies its paragraphs by
    ''' position.
    ''' </summary>
    Private Sub copiaCapitolo(sorgente As clDocumentazioneFotograficaCapitolo, destinazione As clDocumentazioneFotograficaCapitolo)
        On Error Resume Next

        destinazione.Descrizione = sorgente.Descrizione
        destinazione.Fotografie.Clear()

        Dim nuovoUrl As String
        Dim foto As clDocumentazioneFotograficaFoto

        Dim pth As String = IO.Path.Combine(ClGlobal.folderTemp, sottoCartella)

        Dim i As Integer
        For i = 0 To sorgente.Fotografie.Count - 1

            foto = New clDocumentazioneFotograficaFoto
            foto.Nome = sorgente.Fotografie(i).Nome

            Dim pth1 As String = IO.Path.Combine(pth, sorgente.Fotografie(i).URL)
            If File.Exists(pth1) Then

                nuovoUrl = IO.Path.Combine(pth, IO.Path.GetFileNameWithoutExtension(sorgente.Fotografie(i).URL) & "_copia" & IO.Path.GetExtension(sorgente.Fotografie(i).URL))

                File.Copy(pth1, nuovoUrl, True)
                foto.URL = IO.Path.GetFileName(nuovoUrl)
                foto.Nome = IO.Path.GetFileName(nuovoUrl)

            Else
                Continue For
            End If

            foto.Descrizione = sorgente.Fotografie(i).Descrizione
            foto.Codice = sorgente.Fotografie(i).Codice

            destinazione.Fotografie.Add(foto)

        Next

        For i = 0 To sorgente.Paragrafi.Count - 1
            ' Only positions that exist in both chapters are copied. With 4 source paragraphs and
            ' 3 destination paragraphs, the fourth is ignored.
            If destinazione.Paragrafi.Count - 1 >= i Then
                copiaParagrafo(sorgente.Paragrafi(i), destinazione.Paragrafi(i))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Shows the table editor for the given permission in place of the chapter and paragraph panel.
    ''' Each editor is created once, docked to fill Panel2 and added only once. It is hidden while
    ''' new_load runs, then shown and brought to the front after DoEvents has let the layout settle.
    ''' </summary>
    Private Sub mostraTabella(quale As clDocumentazioneFotograficaCapitolo.E_PERMESSI)
        Select Case quale
            Case clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaVincoli
                PanelCapitoloParagrafo.Visible = False
                If IsNothing(ctrFoto_TabellaVincoli) Then ctrFoto_TabellaVincoli = New ctrFoto_Tabella
                ctrFoto_TabellaVincoli.Visible = False
                ctrFoto_TabellaVincoli.AutoScroll = True
                ctrFoto_TabellaVincoli.new_load(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.VINCOLI)
                ctrFoto_TabellaVincoli.Dock = DockStyle.Fill
                If Not SplitContainerMain.Panel2.Controls.Contains(ctrFoto_TabellaVincoli) Then SplitContainerMain.Panel2.Controls.Add(ctrFoto_TabellaVincoli)
                Application.DoEvents()
                ctrFoto_TabellaVincoli.Visible = True
                ctrFoto_TabellaVincoli.BringToFront()
            Case clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaA
                PanelCapitoloParagrafo.Visible = False
                If IsNothing(ctrFoto_TabellaA) Then ctrFoto_TabellaA = New ctrFoto_Tabella
                ctrFoto_TabellaA.Visible = False
                ctrFoto_TabellaA.AutoScroll = True
                ctrFoto_TabellaA.new_load(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.A)
                ctrFoto_TabellaA.Dock = DockStyle.Fill
                If Not SplitContainerMain.Panel2.Controls.Contains(ctrFoto_TabellaA) Then SplitContainerMain.Panel2.Controls.Add(ctrFoto_TabellaA)
                Application.DoEvents()
                ctrFoto_TabellaA.Visible = True
                ctrFoto_TabellaA.BringToFront()
            Case clDocumentazioneFotograficaCapitolo.E_PERMESSI.tabellaB
                PanelCapitoloParagrafo.Visible = False
                If IsNothing(ctrFoto_TabellaB) Then ctrFoto_TabellaB = New ctrFoto_Tabella
                ctrFoto_TabellaB.Visible = False
                ctrFoto_TabellaB.AutoScroll = True
                ctrFoto_TabellaB.new_load(ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.B)
                ctrFoto_TabellaB.Dock = DockStyle.Fill
                If Not SplitContainerMain.Panel2.Controls.Contains(ctrFoto_TabellaB) Then SplitContainerMain.Panel2.Controls.Add(ctrFoto_TabellaB)
                Application.DoEvents()
                ctrFoto_TabellaB.Visible = True
                ctrFoto_TabellaB.BringToFront()
        End Select
    End Sub

    ''' <summary>
    ''' Restores the normal editor and hides any table editor that was created.
    ''' </summary>
    Private Sub nascondiTabelle()
        PanelCapitoloParagrafo.Visible = True
        If Not IsNothing(ctrFoto_TabellaVincoli) Then ctrFoto_TabellaVincoli.Visible = False
        If Not IsNothing(ctrFoto_TabellaA) Then ctrFoto_TabellaA.Visible = False
        If Not IsNothing(ctrFoto_TabellaB) Then ctrFoto_TabellaB.Visible = False
    End Sub

    ''' <summary>
    ''' Saves each table editor that exists. Called before the selection changes and before closing,
    ''' so table edits are not lost.
    ''' </summary>
    Private Sub registraTabelle()
        If Not IsNothing(ctrFoto_TabellaVincoli) Then ctrFoto_TabellaVincoli.registra()
        If Not IsNothing(ctrFoto_TabellaA) Then ctrFoto_TabellaA.registra()
        If Not IsNothing(ctrFoto_TabellaB) Then ctrFoto_TabellaB.registra()
    End Sub

#End Region

End Class
