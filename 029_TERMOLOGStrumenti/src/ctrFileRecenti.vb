' Shows a paged list of recent files as clickable tiles, ten per page, with a header row, a page
' selector and back/forward arrows. New_Load stores the archive and rebuilds the page list;
' selecting a page starts a BackgroundWorker that reads each file's info off the UI thread, and
' its completion handler fills PanelFile with tiles. Tiles are cached per file path in DictFile,
' so they and their handlers are reused across pages. Right-clicking a tile opens a lazily built
' popup menu, and each menu action raises an event carrying the selected file's path.
Imports System.ComponentModel
Imports TERMOLOG.Strumenti.Archivi

Public Class ctrFileRecenti

    ''' <summary>
    ''' Column positions in tblFile; the values are used directly as ColumnStyles indices, and
    ''' column 0 and the last column are side margins.
    ''' </summary>
    Private Enum E_COL
        Nome = 1
        Data = 2
        Indirizzo = 3
        Tipo = 4
    End Enum

    Private Const PiastrellePadding = 18
    Private Const PiastrelleHeight = 42
    ''' <summary>
    ''' Page size used both to count pages in New_Load and to slice the archive in the worker.
    ''' </summary>
    Private Const FilePerPagina = 10

    ''' <summary>
    ''' Tile cache keyed by file path; a tile is created once and then only re-added to the panel,
    ''' so handlers are attached once per path.
    ''' </summary>
    Private DictFile As New Dictionary(Of String, ctrFileRecente)
    Private ArchivioFile As ArchivioFileRecenti
    Private WithEvents BackgroundWorkerFile As BackgroundWorker
    ''' <summary>
    ''' Set when a page change arrives while the worker is busy; the completion handler then reloads
    ''' the page instead of showing the stale result.
    ''' </summary>
    Private RileggiFile As Boolean = False
    Private PopupContextMenu As RensaTra.Classi.Popup
    Private PanelContextMenu As Panel

#Region "Init"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        ' Must run after InitializeComponent, because it configures the designer-created controls.
        Init_Form()

    End Sub

    Private Sub Init_Form()

        ' ------- FORM ----------
        Me.BackColor = Color.White
        Me.Margin = Padding.Empty
        Me.DoubleBuffered = True

        ' Background worked
        BackgroundWorkerFile = New BackgroundWorker
        ' Needed so MostraFile can call CancelAsync on a running load.
        BackgroundWorkerFile.WorkerSupportsCancellation = True

        ' -------- Table FileRecenti -----------

        tblFile.ColumnStyles.Item(E_COL.Nome - 1).Width = 18
        tblFile.ColumnStyles.Item(E_COL.Data).Width = 200
        tblFile.ColumnStyles.Item(E_COL.Indirizzo).Width = 300
        tblFile.ColumnStyles.Item(E_COL.Tipo).Width = 200
        tblFile.ColumnStyles.Item(tblFile.ColumnCount - 1).Width = 18

        tblFile.RowStyles.Item(0).Height = 12
        tblFile.RowStyles.Item(tblFile.RowCount - 1).Height = 2

        ' ------ Linea header ----------
        lblFile.Text = "File"
        lblFile.Font = clFont.FontBold(14, True)
        lblFile.ForeColor = CostantiColori.NERO_TESTO

        lblData.Text = "Ultima modifica"
        lblData.Font = lblFile.Font
        lblData.ForeColor = lblFile.ForeColor

        lblIndirizzo.Text = "Indirizzo"
        lblIndirizzo.Font = lblFile.Font
        lblIndirizzo.ForeColor = lblFile.ForeColor

        lblTipo.Text = "Tipo"
        lblTipo.Font = lblFile.Font
        lblTipo.ForeColor = lblFile.ForeColor

        ' ------ Linea header ----------
        LineHeader.Thickness = 5
        LineHeader.Height = LineHeader.Thickness + 6
        LineHeader.LineAlignment = CType(1, DevComponents.DotNetBar.eItemAlignment)
        LineHeader.ForeColor = CostantiColori.VERDE_7ED53A

        ' ------ FILES ------
        PanelFile.AutoScroll = True

        ' ----------- Label pagina ----
        lblPagina.Font = clFont.FontStandard(14, True)
        cmbPagina.Font = lblPagina.Font
        cmbPagina.DropDownStyle = ComboBoxStyle.DropDownList
        lblPaginaMax.Font = lblPagina.Font

        ' --------- Arrow frecce pagina --------
        PicIndietro.Image = My.Resources.Resources.Arrow_left_verde
        PicIndietro.SizeMode = PictureBoxSizeMode.AutoSize
        PicIndietro.Cursor = Cursors.Hand

        PicAvanti.Image = My.Resources.Resources.Arrow_right_verde
        PicAvanti.SizeMode = PictureBoxSizeMode.AutoSize
        PicAvanti.Cursor = Cursors.Hand

        ' Dimensione minimia scroll
        Dim larghezzaMin = 960 + 40 + 18 + 18
        Dim altezzaMin = 108 + 18 + tblNavigazione.Height
        ' Sum is 1036 pixels wide; below this size the control scrolls instead of squeezing the
        ' table.
        Me.AutoScrollMinSize = New Size(larghezzaMin, altezzaMin)

    End Sub

    ''' <summary>
    ''' Rebuilds the page selector for a new archive; with mantieniPagina the current page is kept
    ''' when it still exists, otherwise page 1 is chosen.
    ''' </summary>
    Public Sub New_Load(ByVal files As ArchivioFileRecenti, ByVal mantieniPagina As Boolean)

        On Error Resume Next
        ArchivioFile = files

        ' The / operator yields a Double, so 23 files give Ceiling(2.3) = 3 pages; an empty
        ' archive gives 0, raised to 1 so the combo always has a page.
        Dim nPagine As Integer = Math.Ceiling(ArchivioFile.Count / FilePerPagina)
        If nPagine = 0 Then
            nPagine = 1
        End If
        lblPaginaMax.Text = String.Format("di {0}", nPagine)

        ' Seleziona pagina
        Dim pagina As Integer = 0
        ' Read before Items.Clear, which discards the previous selection.
        If mantieniPagina = True Then
            pagina = cmbPagina.SelectedIndex
        End If

        cmbPagina.Items.Clear()
        For i = 1 To nPagine
            cmbPagina.Items.Add(i)
        Next

        ' Clamps a kept page that no longer exists: being on page 5 (index 4) when only 3 pages
        ' remain selects index 2.
        If pagina < cmbPagina.Items.Count Then
        Else : pagina = cmbPagina.Items.Count - 1
        End If
        ' Assigning the index raises SelectedIndexChanged, which is what starts loading the page.
        cmbPagina.SelectedIndex = pagina

    End Sub

#End Region

#Region "Funzioni"

    ''' <summary>
    ''' Visualizza gli ultimi modelli utilizzati
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MostraFile()

        ' The panel stays hidden until MostraFile(files) has filled it, so old tiles are not seen
        ' while a page loads.
        On Error Resume Next
        Me.PanelFile.Visible = False

        ' Ferma lo scarico dei File
        If BackgroundWorkerFile.IsBusy = True Then
            ' The worker cannot be restarted while busy, so the flag defers the reload to
            ' RunWorkerCompleted; the check below therefore only starts a load when nothing was
            ' running.
            RileggiFile = True
            BackgroundWorkerFile.CancelAsync()
        End If

        If BackgroundWorkerFile.IsBusy = False Then
            BackgroundWorkerFile.RunWorkerAsync(PaginaSelezionata)
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread with the worker's result; tiles are docked Top and each brought to
    ''' front, so they stack top to bottom in list order.
    ''' </summary>
    Private Sub MostraFile(ByVal files As List(Of FileRecenti))

        On Error Resume Next
        PanelFile.SuspendLayout()
        ' Clearing only detaches the tiles; they remain in DictFile for reuse.
        PanelFile.Controls.Clear()

        For Each fileRec As FileRecenti In files
            Dim ctrFile As ctrFileRecente = Get_CtrFile(fileRec)
            ctrFile.Selected = False
            ctrFile.Hover = False

            PanelFile.Controls.Add(ctrFile)
            ctrFile.Dock = DockStyle.Top
            ctrFile.BringToFront()
        Next

        PanelFile.ResumeLayout()
        ' Called after the layout resumes, when the panel's vertical scrollbar visibility is
        ' known.
        ResizeCtrFiles()
        Me.PanelFile.Visible = True

    End Sub

    ''' <summary>
    ''' A duplicate path in the archive returns the same tile, so it appears once on the page.
    ''' </summary>
    Private Function Get_CtrFile(ByVal file As FileRecenti) As ctrFileRecente

        On Error Resume Next
        If DictFile.ContainsKey(file.FilePath) = False Then
            Dim ctr As New ctrFileRecente
            Init_CtrFile(ctr, file)
            DictFile.Add(file.FilePath, ctr)
        End If

        Return DictFile.Item(file.FilePath)

    End Function

    Private Sub Init_CtrFile(ByRef ctr As ctrFileRecente, ByVal file As FileRecenti)

        On Error Resume Next
        ctr.Tag = file.FilePath
        ctr.Height = PiastrelleHeight
        ctr.Margin = Padding.Empty

        ' Copies header column widths into the tile so its fields line up under the header labels.
        ctr.WidthDataModifica = tblFile.ColumnStyles.Item(E_COL.Data).Width
        ctr.WidthIndirizzo = tblFile.ColumnStyles.Item(E_COL.Indirizzo).Width
        ctr.WidthTipo = tblFile.ColumnStyles.Item(E_COL.Tipo).Width

        ctr.New_Load(file)

        ' Each tile's Tag holds its path, which these handlers read back from sender.
        AddHandler ctr.MouseClick, AddressOf CtrFile_MouseClick
        AddHandler ctr.MouseEnter, AddressOf CtrFile_MouseEnter
        AddHandler ctr.ApriFile, AddressOf CtrFile_ApriFile

    End Sub


    ''' <summary>
    ''' Imposta gli altri ctr come non evidenziati
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CtrFileHover(ByVal filePath As String)

        ' Every tile whose key differs from filePath loses its hover state; passing String.Empty
        ' clears all of them, and the matching tile is left as it is.
        On Error Resume Next
        If DictFile Is Nothing Then
            Exit Sub
        End If

        For Each key In DictFile.Keys
            If String.Equals(key, filePath) = False Then
                DictFile(key).Hover = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Imposta gli altri ctr come non selezionati
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CtrFileSelezionato(ByVal filePath As String)

        ' Same pattern as CtrFileHover, applied to the Selected state.
        On Error Resume Next
        If DictFile Is Nothing Then
            Exit Sub
        End If

        For Each key In DictFile.Keys
            If String.Equals(key, filePath) = False Then
                DictFile(key).Selected = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' When PanelFile shows a vertical scrollbar, the Tipo field is narrowed by its width, e.g. 200
    ''' - 17 = 183 with a 17-pixel bar, so the tile's last column is not hidden under the scrollbar.
    ''' </summary>
    Private Sub ResizeCtrFiles()

        On Error Resume Next
        If DictFile Is Nothing Then
            Exit Sub
        End If

        For Each ctr In DictFile.Values
            If PanelFile.VerticalScroll.Visible = True Then
                ctr.WidthTipo = tblFile.ColumnStyles.Item(E_COL.Tipo).Width - SystemInformation.VerticalScrollBarWidth
            Else
                ctr.WidthTipo = tblFile.ColumnStyles.Item(E_COL.Tipo).Width
            End If
        Next

    End Sub

    ''' <summary>
    ''' Inizializza context menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_ContextMenu()

        On Error Resume Next
        ' Built only on the first right-click, through MostraContextMenu.
        PanelContextMenu = New Panel
        PanelContextMenu.BackColor = Me.BackColor
        ' Tag is used as a running height total that Init_Button_ContextMenu adds each button's
        ' height to.
        PanelContextMenu.Tag = 0

        ' -------- Apri -------
        Dim btn As Button = Init_Button_ContextMenu("Apri")
        AddHandler btn.Click, AddressOf ContextMenu_Apri

        ' -------- Apri percorso -------
        btn = Init_Button_ContextMenu("Apri percorso")
        AddHandler btn.Click, AddressOf ContextMenu_ApriPercorso

        ' -------- Duplica -------
        btn = Init_Button_ContextMenu("Crea una copia")
        AddHandler btn.Click, AddressOf ContextMenu_Duplica

        ' -------- Elimina -------
        btn = Init_Button_ContextMenu("Rimuovi da elenco")
        AddHandler btn.Click, AddressOf ContextMenu_Elimina

        ' ------ Dimensioni ----
        PanelContextMenu.Size = New Size(200, CInt(PanelContextMenu.Tag))
        PopupContextMenu = New RensaTra.Classi.Popup(PanelContextMenu, True, True)

    End Sub

    ''' <summary>
    ''' Inizializza un bottone per il context menu
    ''' </summary>
    ''' <param name="titolo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Init_Button_ContextMenu(ByVal titolo As String) As Button

        On Error Resume Next
        Dim btn As New Button
        btn.Text = titolo
        btn.TextAlign = ContentAlignment.MiddleLeft
        btn.Font = clFont.FontStandard(14, True)
        btn.FlatStyle = FlatStyle.Flat
        btn.UseVisualStyleBackColor = False
        btn.BackColor = Me.BackColor
        btn.ForeColor = CostantiColori.NERO_TESTO
        btn.FlatAppearance.MouseOverBackColor = CostantiColori.GRIGIO_CHIARO
        btn.FlatAppearance.MouseDownBackColor = CostantiColori.VERDE_D2EAD2
        btn.FlatAppearance.BorderSize = 0
        btn.FlatAppearance.BorderColor = btn.BackColor
        btn.Margin = Padding.Empty
        btn.AutoSize = True

        PanelContextMenu.Controls.Add(btn)
        ' Dock Top plus BringToFront stacks buttons in creation order from the top: Apri, Apri
        ' percorso, Crea una copia, Rimuovi da elenco.
        btn.Dock = DockStyle.Top
        btn.BringToFront()

        PanelContextMenu.Tag += btn.Height

        Return btn

    End Function

    ''' <summary>
    ''' Visualizza il context menu
    ''' </summary>
    ''' <param name="location"></param>
    ''' <remarks></remarks>
    Private Sub MostraContextMenu(ByVal location As Point)

        ' Lazy creation means the popup and its buttons exist only once a context menu is
        ' requested.
        If PopupContextMenu Is Nothing Then
            Init_ContextMenu()
        End If

        PopupContextMenu.Show(location)

    End Sub

#Region "Context Event"

    ''' <summary>
    ''' Each event carries the full path of a file; ApriFile is raised both by the menu and by a
    ''' tile's own ApriFile event.
    ''' </summary>
    Public Event ApriFile(ByVal nomeFile As String)
    Public Event ApriPercorso(ByVal nomeFile As String)
    Public Event EliminaFile(ByVal nomeFile As String)
    Public Event DuplicaFile(ByVal nomeFile As String)

    Private Sub ContextMenu_Apri(sender As Object, e As EventArgs)
        Me.PopupContextMenu.Close()

        ' The path comes from whichever tile is currently Selected; if none is, no event is
        ' raised.
        Dim nomeFile As String = Me.FileSelezionato
        If String.IsNullOrEmpty(nomeFile) Then
            Exit Sub
        End If

        RaiseEvent ApriFile(nomeFile)
    End Sub

    Private Sub ContextMenu_ApriPercorso(sender As Object, e As EventArgs)
        Me.PopupContextMenu.Close()

        Dim nomeFile As String = Me.FileSelezionato
        If String.IsNullOrEmpty(nomeFile) Then
            Exit Sub
        End If

        RaiseEvent ApriPercorso(nomeFile)
    End Sub

    Private Sub ContextMenu_Duplica(sender As Object, e As EventArgs)
        Me.PopupContextMenu.Close()

        Dim nomeFile As String = Me.FileSelezionato
        If String.IsNullOrEmpty(nomeFile) Then
            Exit Sub
        End If

        RaiseEvent DuplicaFile(nomeFile)
    End Sub

    Private Sub ContextMenu_Elimina(sender As Object, e As EventArgs)
        Me.PopupContextMenu.Close()

        Dim nomeFile As String = Me.FileSelezionato
        If String.IsNullOrEmpty(nomeFile) Then
            Exit Sub
        End If

        RaiseEvent EliminaFile(nomeFile)
    End Sub

#End Region

#End Region

#Region "Eventi"

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        MyBase.OnResize(e)

        ' Re-evaluates the Tipo width because a resize can show or hide the panel's scrollbar.
        ResizeCtrFiles()

    End Sub

    Private Sub cmbPagina_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPagina.SelectedIndexChanged
        MostraFile()
    End Sub

    Private Sub PicIndietro_Click(sender As Object, e As EventArgs) Handles PicIndietro.Click
        ' Changing SelectedIndex fires cmbPagina_SelectedIndexChanged, so the arrows load pages
        ' through the same path as the combo.
        If cmbPagina.SelectedIndex > 0 Then
            cmbPagina.SelectedIndex -= 1
        End If
    End Sub

    Private Sub PicAvanti_Click(sender As Object, e As EventArgs) Handles PicAvanti.Click
        If cmbPagina.SelectedIndex < cmbPagina.Items.Count - 1 Then
            cmbPagina.SelectedIndex += 1
        End If
    End Sub


#Region "CTR File"

    ''' <summary>
    ''' Entering or leaving the header table or navigation bar clears hover on every tile.
    ''' </summary>
    Private Sub tblFile_MouseEnter(sender As Object, e As EventArgs) Handles tblNavigazione.MouseLeave, tblNavigazione.MouseEnter, tblFile.MouseLeave, tblFile.MouseEnter

        ' Abbandona ctr selezionato
        CtrFileHover(String.Empty)

    End Sub

    Private Sub CtrFile_MouseEnter(sender As Object, e As EventArgs)

        ' Imposta ctr come evidenziato
        CtrFileHover(sender.tag)

    End Sub

    ''' <summary>
    ''' The clicked tile's Tag is used so all other tiles are deselected before the menu, whose
    ''' actions read FileSelezionato, is shown.
    ''' </summary>
    Private Sub CtrFile_MouseClick(sender As Object, e As MouseEventArgs)

        ' Imposta ctr come selezionato
        CtrFileSelezionato(sender.tag)

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the tile, so it is converted to screen coordinates for the
            ' popup.
            MostraContextMenu(sender.PointToScreen(e.Location))
        End If

    End Sub

    Private Sub CtrFile_ApriFile(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ApriFile(sender.tag)
    End Sub

#End Region

#End Region

#Region "File"

    ''' <summary>
    ''' Returns the Tag of the first Selected tile in DictFile, or String.Empty when none is
    ''' selected.
    ''' </summary>
    Private ReadOnly Property FileSelezionato As String
        Get

            If DictFile Is Nothing Then
                Return String.Empty
            End If

            For Each ctr As ctrFileRecente In DictFile.Values
                If ctr.Selected = True Then
                    Return ctr.Tag
                End If
            Next

            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Runs on a worker thread; the argument is the 1-based page number, and RecuperaInfoDaFile is
    ''' called only for that page's files.
    ''' </summary>
    Private Sub BackgroundWorkerAbilitazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerFile.DoWork

        On Error Resume Next

        Dim pagina As Integer = e.Argument
        ' Page 3 gives from = 20 and to = 30, so indexes 20 to 29 are read.
        Dim from As Integer = (pagina - 1) * FilePerPagina
        Dim [to] As Integer = from + FilePerPagina
        Dim files As New List(Of FileRecenti)
        If ArchivioFile IsNot Nothing AndAlso ArchivioFile.Count > from Then

            For i = from To [to] - 1
                ' Stops early on a short last page: with 23 files, page 3 reads only indexes 20 to
                ' 22.
                If ArchivioFile.Count <= i Then Exit For

                ArchivioFile(i).RecuperaInfoDaFile()
                files.Add(ArchivioFile(i))
            Next

        End If

        ' Cancellation is checked only after the whole page has been read, so a cancelled load
        ' still completes its file reads.
        If BackgroundWorkerFile.CancellationPending Then
            e.Cancel = True
        End If

        e.Result = files

    End Sub
    Private Sub BackgroundWorkerAbilitazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerFile.RunWorkerCompleted

        On Error Resume Next
        ' A pending reload wins over any result: the worker restarts with the page selected now
        ' and the finished result is dropped.
        If e.Cancelled OrElse RileggiFile Then
            If RileggiFile = True Then
                RileggiFile = False
                BackgroundWorkerFile.RunWorkerAsync(PaginaSelezionata)
                Exit Sub
            End If
        End If

        Dim files As List(Of FileRecenti) = e.Result
        MostraFile(files)

    End Sub

    ''' <summary>
    ''' Converts the zero-based combo index into the 1-based page number expected by the worker.
    ''' </summary>
    Private ReadOnly Property PaginaSelezionata As Integer
        Get
            Return cmbPagina.SelectedIndex + 1
        End Get
    End Property

#End Region

End Class
