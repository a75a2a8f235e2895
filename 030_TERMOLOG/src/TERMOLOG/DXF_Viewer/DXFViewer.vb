' Lists drawing and image files from a set of folders as clickable, draggable thumbnails, one tab
' per folder, and can show per-layer thumbnails of a chosen DXF or DWG. DXF_AnteprimaCartelle
' rebuilds the tabs from the folder list, then DXF_AggiornaElencoDisegni starts BackgroundWorker1,
' whose worker runs the private overload that groups files by extension into panels, with each
' control change marshalled to the UI thread through Invoke. When the preview toggle is on and a
' DXF or DWG is found, placeholder buttons are added first and a separate shared thread renders
' each drawing to a temporary image, then swaps it into the button whose Tag holds that path.
' Toolbar buttons, filter menu items, the file watcher and the search box all end in
' btnDXF_Aggiorna, so a full rebuild is the common refresh path. The selected file travels through
' btnDXF_Importa.Tag to the import, edit and layer actions.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Cad.Model.Tables
Imports WW.Math
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.DXF_Viewer
''' <summary>
''' User control hosting the folder tabs (TabControlAdv1), the thumbnail list (FlowLayoutPanel1) and
''' the layer panel (FlowLayoutPanel2 in the second half of SplitContainerDXF, collapsed by
''' default).
''' </summary>
Public Class DXFViewer

    '*******************************************************************************
    '*                    INIZZIO VARIABILI
    '*******************************************************************************

    Event Importa(ByVal nomefile As String)
    Event MostraFilmato(ByVal urlVideo As String)
    Event HideFilmato(ByVal nomefile As String)

    ''' <summary>
    ''' Stays True until the Load event, so TabControlAdv1_ControlRemoved ignores tab removals that
    ''' happen while the control is still being built.
    ''' </summary>
    Private Property pEsci As Boolean = True
    ''' <summary>
    ''' Folder of the currently selected tab, stored on the UI thread so BackgroundWorker1_DoWork
    ''' can read it without touching the tab control.
    ''' </summary>
    Private Property pDXF_Cartella As String
    ''' <summary>
    ''' Size given to every file button, recomputed from the list width before each rebuild and
    ''' reused as the render size of the background previews.
    ''' </summary>
    Private Property pDXF_Size As Size

    Public Property ImmagineDrag As Image
    ''' <summary>
    ''' When set, TabControlAdv1_ControlRemoved leaves the saved folder list untouched while tabs
    ''' are torn down.
    ''' </summary>
    Public Property ShuttingDown As Boolean

    Sub New()
        InitializeComponent()
        ' The watcher stays off until DXF_AnteprimaCartelle has a folder to point it at.
        FileSystemWatcher1.EnableRaisingEvents = False
        initForm()
    End Sub

    ''' <summary>
    ''' Signature used to re-invoke the button-adding methods on the UI thread when they are called
    ''' from the worker thread.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String, ByRef parent As Panel)
    ''' <summary>
    ''' Same marshalling role for DXF_AggiungiExpandable, which takes only the group panel.
    ''' </summary>
    Delegate Sub SetExpandableCallback(ByRef expandable As Panel)

    ''' <summary>
    ''' Public entry point for a full rebuild; in IFC mode it first turns the edit button into the
    ''' BIM viewer launcher, since btnDXF_ModificaDXF_Click then opens the file in that viewer
    ''' instead of its associated program.
    ''' </summary>
    Public Sub Aggiorna()
        On Error Resume Next
        If ViewMode = E_VIEW.IFC Then
            btnDXF_ModificaDXF.Image = My.Resources.ico_bimviewer_64.ToBitmap
            btnDXF_ModificaDXF.ToolTipText = "Visualizza il file nel visualizzatore IFC Orvella"
        End If
        DXF_AnteprimaCartelle()
    End Sub

    ''' <summary>
    ''' Unchecking a menu item that was checked raises its CheckedChanged handler, which itself
    ''' clicks btnDXF_Aggiorna, so the list can be rebuilt several times before the final click
    ''' here.
    ''' </summary>
    Public Sub soloDWGDXF()
        BMPToolStripMenuItem.Checked = False
        BMPToolStripMenuItem.Visible = False
        JPGToolStripMenuItem.Checked = False
        JPGToolStripMenuItem.Visible = False
        PNGToolStripMenuItem.Checked = False
        PNGToolStripMenuItem.Visible = False
        WMFToolStripMenuItem.Checked = False
        WMFToolStripMenuItem.Visible = False
        EMFToolStripMenuItem.Checked = False
        EMFToolStripMenuItem.Visible = False
        PDFToolStripMenuItem.Checked = False
        PDFToolStripMenuItem.Visible = False
        btnDXF_Aggiorna.PerformClick()
    End Sub

    ''' <summary>
    ''' Checks and shows every format filter; as in soloDWGDXF, each item that actually changes
    ''' state triggers its own rebuild before the final one.
    ''' </summary>
    Public Sub tuttiIFormatiCompatibili()
        DXFToolStripMenuItem.Checked = True
        DXFToolStripMenuItem.Visible = True
        DWGToolStripMenuItem.Checked = True
        DWGToolStripMenuItem.Visible = True
        BMPToolStripMenuItem.Checked = True
        BMPToolStripMenuItem.Visible = True
        JPGToolStripMenuItem.Checked = True
        JPGToolStripMenuItem.Visible = True
        PNGToolStripMenuItem.Checked = True
        PNGToolStripMenuItem.Visible = True
        WMFToolStripMenuItem.Checked = True
        WMFToolStripMenuItem.Visible = True
        EMFToolStripMenuItem.Checked = True
        EMFToolStripMenuItem.Visible = True
        PDFToolStripMenuItem.Checked = True
        PDFToolStripMenuItem.Visible = True
        btnDXF_Aggiorna.PerformClick()
    End Sub

    ''' <summary>
    ''' Called once from the constructor; On Error Resume Next lets a missing resource string leave
    ''' a tooltip empty instead of stopping the setup.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ToolStripTop.Renderer = New MyRendererToolbarPiatta
        SplitContainerDXF.Panel2MinSize = 150
        ' The layer panel stays hidden until a DXF or DWG button is clicked (DXF_ShowCase).
        SplitContainerDXF.Panel2Collapsed = True
        btnDXF_Nuovo.ToolTipText = My.Resources.Crea_un_nuovo_DXF_DWG
        btnDXF_ModificaDXF.ToolTipText = My.Resources.Modifica_il_disegno_selezionat
        btnDXF_Aggiorna.ToolTipText = My.Resources.Aggiorna_l_anteprima_dei_diseg
        btnDXF_ChiudiCartella.ToolTipText = My.Resources.Chiudi_l_anteprima_dei_DXF_DWG
        ToolTip1.SetToolTip(Me.Button1, My.Resources.Chiudi_l_anteprima_dei_layers_)
        btnDXF_NuovaCartella.ToolTipText = My.Resources.Aggiunge_una_cartella_di_antep
        btnDXF_Importa.ToolTipText = My.Resources.Importa_il_disegno_come_sfondo
        btnDXF_ModificaCartella.ToolTipText = My.Resources.Cambia_la_cartella_corrente
        btnDXF_Filtro.ToolTipText = My.Resources.Seleziona_le_estensioni_che_vu
        ToolStripButton_Anteprima.Image = My.Resources.Resources.lampadina
        ' The initial toggle state comes from the DWG option; mostraNascondiBtnAnteprima switches
        ' it to the image option when the view mode changes.
        ToolStripButton_Anteprima.Checked = opzioniGenerali.legge10.AnteprimaDWG
        ToolStripButton_Anteprima.Visible = True
    End Sub

    ''' <summary>
    ''' Setting Checked to a different value raises ToolStripButton_Anteprima.CheckedChanged, which
    ''' collapses the layer panel and rebuilds the list.
    ''' </summary>
    Public Sub mostraNascondiBtnAnteprima()
        If ViewMode = E_VIEW.DxfDwg Then
            ToolStripButton_Anteprima.Visible = True
            ToolStripButton_Anteprima.Checked = opzioniGenerali.legge10.AnteprimaDWG
        ElseIf ViewMode = E_VIEW.Immagini Then
            ToolStripButton_Anteprima.Visible = True
            ToolStripButton_Anteprima.Checked = opzioniGenerali.legge10.AnteprimaImg
        Else
            ToolStripButton_Anteprima.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Search runs through the normal refresh, because BackgroundWorker1_DoWork reads
    ''' txtRicerca.Text when it starts.
    ''' </summary>
    Private Sub Ricerca()
        btnDXF_Aggiorna.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears the thumbnail list; a running worker is only asked to cancel, and DoEvents gives
    ''' pending Invoke calls from it a chance to run before the controls are removed.
    ''' </summary>
    Private Sub DXF_EliminaAnteprime()
        On Error Resume Next
        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
            Application.DoEvents()
        End If
        SplitContainerDXF.BackColor = Color.White
        FlowLayoutPanel1.BackColor = Color.White
        ' The cast reaches the Panel-level AutoSize so the list keeps its fixed size and scrolls
        ' instead of growing with its content.
        DirectCast(FlowLayoutPanel1, Panel).AutoSize = False
        FlowLayoutPanel1.SetAutoScrollMargin(0, 0)
        FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.AutoScroll = True
    End Sub

    ''' <summary>
    ''' Adds a button showing only the generic DWG icon; used while previews are on, so that
    ''' generaAnteprime can later replace the icon with the rendered drawing by matching the Tag.
    ''' </summary>
    Private Sub DXF_AggiungiImmagineFittizia(ByVal [text] As String, ByRef parent As Panel)
        ' When called from the worker thread, the method calls itself again on the UI thread
        ' through Invoke with the same arguments and the worker waits for it.
        If (FlowLayoutPanel1.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf DXF_AggiungiImmagineFittizia)
            Invoke(d, New Object() {[text], parent})
        Else
            ' ProgressBar2.Maximum is the number of files found, so each added button advances it
            ' by one.
            ProgressBar2.Value += 1
            Dim layerButton As New RadioButton
            layerButton.AutoSize = False
            layerButton.Text = ""
            layerButton.Checked = False
            layerButton.BackgroundImageLayout = ImageLayout.Center
            layerButton.ImageAlign = ContentAlignment.MiddleCenter
            layerButton.Size = pDXF_Size
            layerButton.Name = "dxf" & FlowLayoutPanel1.Controls.Count + 1
            layerButton.Appearance = Appearance.Button
            layerButton.FlatStyle = FlatStyle.Flat
            ' A silver border frames the button only when previews are on in the DXF/DWG or image
            ' view; otherwise the button blends into the white list.
            If ToolStripButton_Anteprima.Checked AndAlso (ViewMode = E_VIEW.DxfDwg OrElse ViewMode = E_VIEW.Immagini) Then
                layerButton.FlatAppearance.BorderSize = 1
                layerButton.FlatAppearance.BorderColor = Color.Silver
            Else
                layerButton.FlatAppearance.BorderSize = 0
                layerButton.FlatAppearance.BorderColor = Color.White
            End If
            layerButton.FlatAppearance.MouseDownBackColor = Color.White
            layerButton.FlatAppearance.CheckedBackColor = Color.White
            layerButton.BackColor = Color.White
            layerButton.Anchor = AnchorStyles.None
            layerButton.Cursor = Cursors.Hand
            ' The Tag holds the full file path; the click, drag, edit and preview-update code all
            ' read the file back from here.
            layerButton.Tag = [text]
            AddHandler layerButton.CheckedChanged, AddressOf DXF_CheckedChanged
            AddHandler layerButton.MouseMove, AddressOf DXF_PictureboxMMove
            AddHandler layerButton.MouseUp, AddressOf DXF_PictureboxMUp
            layerButton.Image = My.Resources.DWG
            layerButton.Font = fontNuovoPiccolo
            '   Eleviamoci una nota:
            '   Se i disegni vengono visualizzati in orizzontale per qualsiasi motivo,
            '   basta SPOSTARE questa riga in basso in modo da renderla relativa all'ultimo
            '   parametro messo qua in basso da impostare.
            layerButton.Dock = DockStyle.Top
            parent.Controls.Add(layerButton) 'make sure to add the new button to panel
            ' The group panel has AutoSize off, so its height is grown by hand: with 165-pixel
            ' buttons, a group that starts at 30 pixels and holds three files ends at 30 + 3 ×
            ' (165 + 2) = 531.
            parent.Height += layerButton.Height 'increase the height of the parent control
            Dim plinea As New Panel
            plinea.Height = 2
            plinea.Dock = DockStyle.Top
            parent.Controls.Add(plinea)
            parent.Height += plinea.Height
            ' The bar hides itself once every file found has been added; when a search skips
            ' files, it stays visible until BackgroundWorker1_RunWorkerCompleted hides it.
            If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Visible = False
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same layout as DXF_AggiungiImmagineFittizia, but the button image is drawn at once by
    ''' DxfPreview.DXFDisegnaAnteprima, on the UI thread, with the last argument telling it whether
    ''' previews are off.
    ''' </summary>
    Private Sub DXF_AggiungiImmagine(ByVal [text] As String, ByRef parent As Panel)
        On Error Resume Next
        If (FlowLayoutPanel1.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf DXF_AggiungiImmagine)
            Invoke(d, New Object() {[text], parent})
        Else
            ProgressBar2.Value += 1
            Dim layerButton As New RadioButton
            layerButton.AutoSize = False
            layerButton.Text = ""
            layerButton.Checked = False
            layerButton.BackgroundImageLayout = ImageLayout.Center
            layerButton.ImageAlign = ContentAlignment.MiddleCenter
            layerButton.Size = pDXF_Size
            layerButton.Name = "dxf" & FlowLayoutPanel1.Controls.Count + 1
            layerButton.Appearance = Appearance.Button
            layerButton.FlatStyle = FlatStyle.Flat
            If ToolStripButton_Anteprima.Checked AndAlso (ViewMode = E_VIEW.DxfDwg OrElse ViewMode = E_VIEW.Immagini) Then
                layerButton.FlatAppearance.BorderSize = 1
                layerButton.FlatAppearance.BorderColor = Color.Silver
            Else
                layerButton.FlatAppearance.BorderSize = 0
                layerButton.FlatAppearance.BorderColor = Color.White
            End If
            ' The single bottom pixel of padding keeps the drawn preview clear of the lower
            ' border.
            layerButton.Padding = New Padding(0, 0, 0, 1)
            layerButton.FlatAppearance.MouseDownBackColor = Color.White
            layerButton.FlatAppearance.CheckedBackColor = Color.White
            layerButton.BackColor = Color.White
            layerButton.Anchor = AnchorStyles.None
            layerButton.Cursor = Cursors.Hand
            layerButton.Tag = [text]
            AddHandler layerButton.CheckedChanged, AddressOf DXF_CheckedChanged
            AddHandler layerButton.MouseMove, AddressOf DXF_PictureboxMMove
            AddHandler layerButton.MouseUp, AddressOf DXF_PictureboxMUp
            DxfPreview.DXFDisegnaAnteprima(layerButton, [text],,,,,, "", SmoothingMode.Default, Not ToolStripButton_Anteprima.Checked)
            '   Eleviamoci una nota:
            '   Se i disegni vengono visualizzati in orizzontale per qualsiasi motivo,
            '   basta SPOSTARE questa riga in basso in modo da renderla relativa all'ultimo
            '   parametro messo qua in basso da impostare.
            layerButton.Dock = DockStyle.Top
            parent.Controls.Add(layerButton) 'make sure to add the new button to panel
            parent.Height += layerButton.Height 'increase the height of the parent control
            Dim plinea As New Panel
            plinea.Height = 2
            plinea.Dock = DockStyle.Top
            parent.Controls.Add(plinea)
            parent.Height += plinea.Height
            If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Visible = False
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Adds one extension group panel to the list; each file button added afterwards goes into this
    ''' panel.
    ''' </summary>
    Private Sub DXF_AggiungiExpandable(ByRef expandable As Panel)
        On Error Resume Next
        If Me.FlowLayoutPanel1.InvokeRequired Then
            Dim d As New SetExpandableCallback(AddressOf DXF_AggiungiExpandable)
            Invoke(d, New Object() {expandable})
        Else
            ' The width leaves room for the vertical scroll bar plus 6 pixels: with a 323-pixel
            ' list and a 17-pixel scroll bar the group is 300 pixels wide.
            expandable.Width = Me.FlowLayoutPanel1.Width - SystemInformation.VerticalScrollBarWidth - 6
            ' Starting height of a group before its file buttons add their own heights.
            expandable.Height = 30
            Me.FlowLayoutPanel1.Controls.Add(expandable)
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the folder tabs from the saved folder list and then the file list of the selected
    ''' tab; SelezionaUltimo selects the last tab, used after a folder is added or removed.
    ''' </summary>
    Private Sub DXF_AnteprimaCartelle(Optional ByVal SelezionaUltimo As Boolean = False)
        On Error Resume Next
        ' Buttons fill the list width less 23 pixels and keep a 0.55 ratio: a 323-pixel list gives
        ' 300 × 165 buttons.
        Dim larg As Single = (FlowLayoutPanel1.Width - 23)
        pDXF_Size = New Size(CInt(larg), CInt(larg * 0.55))
        ProgressBar2.Height = 8
        ' Without both folder paths there is nothing to load, so the tabs keep their previous
        ' content.
        If CartellaINI = "" Or CartellaDXF = "" Then Exit Sub
        FileSystemWatcher1.Filter = "*.*"
        FileSystemWatcher1.NotifyFilter = NotifyFilters.LastAccess Or NotifyFilters.LastWrite Or _
        NotifyFilters.FileName Or NotifyFilters.DirectoryName
        ' The watcher follows CartellaDXF, not the folder of the selected tab.
        FileSystemWatcher1.Path = CartellaDXF
        FileSystemWatcher1.EnableRaisingEvents = True
        ' Remembered before the tabs are cleared, so the same tab index can be selected again
        ' afterwards.
        Dim IndAnt As Integer = TabControlAdv1.SelectedIndex
        btnDXF_Importa.Tag = ""
        ' The third argument is False only in the IFC and gbXML views; the same expression is
        ' repeated wherever a Cartelle is built, so all of them work on the same list.
        Dim elenco = New Cartelle(CartellaINI, CartellaDXF, (Not ViewMode = E_VIEW.IFC) And (Not ViewMode = E_VIEW.gbXML))
        TabControlAdv1.TabPages.Clear()
        TabControlAdv1.ShowToolTips = True
        For i As Integer = 0 To elenco.Count - 1
            Dim tabPage As New TabPageAdv()
            tabPage.Text = My.Computer.FileSystem.GetDirectoryInfo(elenco.Item(i)).Name
            tabPage.ToolTipText = My.Resources.DOPPIO_CLIC_per_aprire_la_cart & elenco.Item(i)
            ' The tab Tag is the folder path read by DXF_AggiornaElencoDisegni, DXF_MostraCartella
            ' and TabControlAdv1_ControlRemoved.
            tabPage.Tag = elenco.Item(i)
            ' The first folder has no close button, so it can never be removed from its tab.
            If i = 0 Then tabPage.ShowCloseButton = False
            TabControlAdv1.TabPages.Add(tabPage)
        Next
        TabControlAdv1.ShowTabCloseButton = (elenco.Count > 1)
        ' While the Tag is not empty, TabControlAdv1_SelectedIndexChanged returns at once, so
        ' setting the index below does not start a rebuild of its own before the forced one.
        TabControlAdv1.Tag = "A" 'Questo blocca l'aggiornamento!
        If SelezionaUltimo Then
            TabControlAdv1.SelectedIndex = TabControlAdv1.TabPages.Count - 1
        Else
            TabControlAdv1.SelectedIndex = IndAnt
        End If
        TabControlAdv1.Tag = ""
        ' Forced, because the index may not have changed and the previous list must still be
        ' replaced.
        DXF_AggiornaElencoDisegni(True)
        FlowLayoutPanel1.Refresh()
    End Sub

    ''' <summary>
    ''' UI-thread half of the file list refresh: it prepares the list, the search suggestions and
    ''' the progress bar, then hands the folder scan to BackgroundWorker1.
    ''' </summary>
    Public Sub DXF_AggiornaElencoDisegni(ByVal Forza As Boolean)

        On Error Resume Next

        If TabControlAdv1.SelectedIndex = -1 Then Exit Sub
        ' Without Forza an already filled list is kept; TabControlAdv1_SelectedIndexChanged clears
        ' the list before calling, so switching tabs still rebuilds.
        If FlowLayoutPanel1.Controls.Count > 0 And Forza = False Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Dim cartella As String = TabControlAdv1.TabPages.Item(TabControlAdv1.SelectedIndex).Tag
        If cartella = "" Then Exit Sub

        pDXF_Cartella = cartella

        Dim larg As Single = (FlowLayoutPanel1.Width - 23)
        pDXF_Size = New Size(CInt(larg), CInt(larg * 0.55))
        DXF_EliminaAnteprime()
        ' Only the top level of the folder is scanned, with the wildcards of the current view mode
        ' and filters.
        Dim Files As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchTopLevelOnly, GetWildCards().ToArray)

        txtRicerca.AutoCompleteSource = AutoCompleteSource.CustomSource
        Dim nomefile As String
        Dim acsc As New AutoCompleteStringCollection()
        For Each nomefile In Files
            Dim NomeRid As String = Path.GetFileName(nomefile)
            ' Suggestions are file names without extension: "ponte.dwg" becomes "ponte".
            NomeRid = NomeRid.Substring(0, NomeRid.LastIndexOf("."))
            acsc.Add(NomeRid)
        Next
        txtRicerca.AutoCompleteCustomSource = acsc
        txtRicerca.AutoCompleteMode = AutoCompleteMode.Suggest

        ' One step per file found; the DXF_Aggiungi methods advance it.
        ProgressBar2.Maximum = Files.Count
        ProgressBar2.Value = 0
        ProgressBar2.Visible = True
        ' The previous run is asked to cancel and DoEvents lets it process pending UI work before
        ' a new run is requested.
        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
            Application.DoEvents()
        End If
        BackgroundWorker1.RunWorkerAsync()

        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Runs on the worker thread: scans the folder, filters by search text and builds the grouped
    ''' buttons through the Invoke-marshalled helpers, then starts preview rendering when needed.
    ''' </summary>
    Private Sub DXF_AggiornaElencoDisegni(ByVal Cartella As String, ByVal Cerca As String)
        On Error Resume Next
        If Cartella = "" OrElse System.IO.Directory.Exists(Cartella) = False Then Exit Sub

        ' interrompe eventuale thread in corso
        terminaThreadAnteprime()

        Dim Files As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Cartella, FileIO.SearchOption.SearchTopLevelOnly, GetWildCards().ToArray)
        Dim estpre As String = ""
        ' The search is lowercase against the lowercased full path, so the folder part matches
        ' too: a search for "ponte" lists every file of a folder whose path contains "ponte".
        Cerca = Cerca.ToLower
        Dim fileDWGDXF As Boolean = False

        Dim ricercaAttiva As Boolean = Not Cerca = ""

        If Not (Files Is Nothing) Then
            Dim pannello As New Panel
            Dim lista As New List(Of String)

            ' A new group panel starts each time the extension differs from the previous file's,
            ' so groups follow the order in which GetFiles returns the files.
            For Each nomefile In Files

                If ricercaAttiva Then
                    If Not nomefile.ToLower.Contains(Cerca) Then
                        Continue For
                    End If
                End If


                If Not Path.GetExtension(nomefile).ToLower = estpre Then
                    pannello = New Panel
                    pannello.Text = Path.GetExtension(nomefile).ToUpper.Replace(".", "")
                    pannello.Dock = DockStyle.Top
                    pannello.AutoSize = False
                    estpre = Path.GetExtension(nomefile).ToLower
                    DXF_AggiungiExpandable(pannello)
                End If
                ' Collects every listed file, in order, for the preview thread.
                lista.Add(nomefile)

                If (Path.GetExtension(nomefile).ToLower = ".dxf" OrElse Path.GetExtension(nomefile).ToLower = ".dwg") Then
                    ' The flag is never reset within the loop, so once a DXF or DWG has been seen
                    ' every following file also gets a placeholder button.
                    fileDWGDXF = True
                End If
                If ToolStripButton_Anteprima.Checked AndAlso fileDWGDXF Then
                    DXF_AggiungiImmagineFittizia(nomefile, pannello)
                Else
                    DXF_AggiungiImmagine(nomefile, pannello)
                End If
            Next

            If ToolStripButton_Anteprima.Checked AndAlso fileDWGDXF Then
                ' Previews are rendered at the button size, with the high-quality smoothing mode,
                ' on a separate thread.
                generaAnteprime(lista, False, pDXF_Size.Height, pDXF_Size.Width, SmoothingMode.HighQuality)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Called when the worker completes, covering the case where fewer files were added than
    ''' ProgressBar2.Maximum.
    ''' </summary>
    Private Sub SpegniProgress()
        ProgressBar2.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the GetFiles wildcards from the checked filter items of the current view mode, and as
    ''' a side effect shows the New button and its separators only in the DXF/DWG and image views.
    ''' </summary>
    Private Function GetWildCards() As List(Of String)
        On Error Resume Next
        Dim out As New List(Of String)
        Dim vis As Boolean = (ViewMode = E_VIEW.DxfDwg Or ViewMode = E_VIEW.Immagini)
        btnDXF_Nuovo.Visible = vis
        ToolStripSeparator1.Visible = vis
        ToolStripSeparator23.Visible = vis
        Select Case ViewMode
            Case E_VIEW.DxfDwg
                If DXFToolStripMenuItem.Checked Then out.Add("*.dxf")
                If DWGToolStripMenuItem.Checked Then out.Add("*.dwg")
            Case E_VIEW.Immagini
                If BMPToolStripMenuItem.Checked Then out.Add("*.bmp")
                If JPGToolStripMenuItem.Checked Then out.Add("*.jpg")
                If PNGToolStripMenuItem.Checked Then out.Add("*.png")
                If WMFToolStripMenuItem.Checked Then out.Add("*.wmf")
                If EMFToolStripMenuItem.Checked Then out.Add("*.emf")
            Case E_VIEW.PDF
                If PDFToolStripMenuItem.Checked Then out.Add("*.pdf")
            Case E_VIEW.IFC
                If EMFToolStripMenuItem.Checked Then out.Add("*.ifc")
            Case E_VIEW.gbXML
                If EMFToolStripMenuItem.Checked Then out.Add("*.xml")
        End Select
        ' Preview and strutture have no branch above, so for them the list is empty.
        Return out
    End Function

    ''' <summary>
    ''' Any left-button move over a file button, layer thumbnail or label starts a drag carrying
    ''' "dxf|" followed by the control Tag, so a layer thumbnail sends "dxf|£layer|path"; other
    ''' buttons just give the list the focus.
    ''' </summary>
    Private Sub DXF_PictureboxMMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        On Error Resume Next
        If (e.Button = MouseButtons.Left) Then
            If TypeOf sender Is RadioButton Then
                Dim rb As RadioButton = DirectCast(sender, RadioButton)
                rb.DoDragDrop("dxf|" & rb.Tag, DragDropEffects.All)
                ImmagineDrag = rb.Image
            ElseIf TypeOf sender Is PictureBox Then
                Dim pb As PictureBox = DirectCast(sender, PictureBox)
                pb.DoDragDrop("dxf|" & pb.Tag, DragDropEffects.All)
                ImmagineDrag = pb.Image
            Else
                Dim lb As Label = DirectCast(sender, Label)
                lb.DoDragDrop("dxf|" & lb.Tag, DragDropEffects.All)
                ImmagineDrag = Nothing
            End If
        Else
            FlowLayoutPanel1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on file buttons and layer thumbnails: Shift opens Explorer with the file
    ''' selected, and a plain click on a DXF or DWG button toggles its layer panel.
    ''' </summary>
    Private Sub DXF_PictureboxMUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        System.Windows.Forms.Application.DoEvents()
        On Error Resume Next
        Dim [text] As String = DirectCast(sender, Control).Tag
        Dim rid As Boolean
        ' rid marks files that are neither DXF nor DWG; they can be selected but have no layer
        ' panel.
        If Not ([text].ToLower.EndsWith(".dxf") Or [text].ToLower.EndsWith(".dwg")) Then
            rid = True
        End If
        ' Tags starting with "£" come from layer thumbnails ("£layer|path"); the part after the
        ' bar is the drawing path.
        If [text].StartsWith("£") Then
            If My.Computer.Keyboard.ShiftKeyDown Then
                [text] = Split([text], "|")(1)
                Dim folder As String = Path.GetDirectoryName([text])
                Dim nomefile As String = Path.GetFileName([text])
                Dim argument = String.Format("/select,""{0}""", Path.Combine(folder, nomefile))
                Process.Start("Explorer.exe", argument)
            End If
        Else
            ' A file button click makes that file the target of the import and edit buttons.
            btnDXF_Importa.Tag = [text]
            If My.Computer.Keyboard.ShiftKeyDown Then
                Dim folder As String = Path.GetDirectoryName([text])
                Dim nomefile As String = Path.GetFileName([text])
                Dim argument = String.Format("/select,""{0}""", Path.Combine(folder, nomefile))
                Process.Start("Explorer.exe", argument)
            Else
                If Not rid Then
                    ' A click opens the layers of the clicked drawing when the panel is closed and
                    ' closes it when it is open.
                    If SplitContainerDXF.Panel2Collapsed Then
                        DXF_ShowCase(DirectCast(sender, RadioButton).Tag, FlowLayoutPanel2, Nothing, 3)
                    Else
                        SplitContainerDXF.Panel2Collapsed = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps btnDXF_Importa.Tag in step with keyboard selection, and opens Explorer on the file
    ''' when Shift is held.
    ''' </summary>
    Private Sub DXF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim [text] As String = DirectCast(sender, RadioButton).Tag
        If [text].StartsWith("£") Then
            [text] = Split([text], "|")(1)
        Else
            btnDXF_Importa.Tag = [text]
        End If
        If My.Computer.Keyboard.ShiftKeyDown Then
            Dim folder As String = Path.GetDirectoryName([text])
            Dim nomefile As String = Path.GetFileName([text])
            Dim argument = String.Format("/select,""{0}""", Path.Combine(folder, nomefile))
            Process.Start("Explorer.exe", argument)
        End If
    End Sub

    ''' <summary>
    ''' Shows one square thumbnail per layer of the drawing in Pannello, laid out in numColonne
    ''' columns.
    ''' </summary>
    Private Sub DXF_ShowCase(ByVal nomefile As String, ByVal Pannello As FlowLayoutPanel, ByVal MenuContestuale As System.Windows.Forms.ContextMenuStrip, ByVal numColonne As Integer)
        On Error Resume Next
        If numColonne <= 0 Then Exit Sub
        ' The layer panel starts just below one file button's height plus 5 pixels.
        SplitContainerDXF.SplitterDistance = pDXF_Size.Height + 5
        SplitContainerDXF.Panel2Collapsed = False
        Dim dm As DxfModel
        If nomefile.ToLower.EndsWith(".dxf") = True Then
            dm = DxfReader.Read(nomefile)
        Else
            dm = DwgReader.Read(nomefile)
        End If

        Pannello.BackColor = Color.White
        Pannello.Controls.Clear()
        ' Each thumbnail is the column width less 12 pixels: a 300-pixel panel with 3 columns
        ' gives 88 × 88.
        Dim larg As Single = Pannello.Width / numColonne - 12
        Pannello.AutoScroll = True
        If nomefile.ToLower.EndsWith(".dxf") Then
            dm = DxfReader.Read(nomefile)
        Else
            dm = DwgReader.Read(nomefile)
        End If
        For i As Integer = 0 To dm.Layers.Count - 1
            Dim layerButton As New PictureBox()
            layerButton.Size = New Size(CInt(larg), CInt(larg))
            layerButton.Name = "dxf" & Pannello.Controls.Count + 1
            layerButton.BorderStyle = BorderStyle.None
            layerButton.BackColor = Color.White
            layerButton.Anchor = AnchorStyles.None
            ' The "£" prefix lets the click and drag handlers tell a layer thumbnail from a file
            ' button; the layer name comes before the bar and the file path after it.
            layerButton.Tag = "£" & dm.Layers.Item(i).Name & "|" & nomefile
            layerButton.Cursor = Cursors.Hand
            layerButton.ContextMenuStrip = MenuContestuale
            AddHandler layerButton.MouseMove, AddressOf DXF_PictureboxMMove
            AddHandler layerButton.MouseUp, AddressOf DXF_PictureboxMUp
            Pannello.Controls.Add(layerButton)
            ' Layers with no entities keep a blank thumbnail, still clickable and draggable.
            If dm.Layers.Item(i).Model.Entities.Count = 0 Then Continue For
            DxfPreview.DXFDisegnaAnteprimaSingoloLayer(dm, layerButton, nomefile, dm.Layers.Item(i).Name)
        Next
    End Sub

    ''' <summary>
    ''' Opens the folder of the selected tab in the shell, or warns when it no longer exists.
    ''' </summary>
    Private Sub DXF_MostraCartella()
        On Error Resume Next
        Dim cartella As String = TabControlAdv1.SelectedTab.Tag
        If Directory.Exists(cartella) Then
            Process.Start(cartella)
        Else
            MsgBox(My.Resources.La_cartella_non_esiste_oppure_, vbInformation, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub DXFViewer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        On Error Resume Next
        FlowLayoutPanel1.Focus()
    End Sub

    Private Sub DXFViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' From here on, tab removals update the saved folder list.
        pEsci = False
    End Sub

    Private Sub PNGToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PNGToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub BMPToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMPToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub DWGToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DWGToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub DXFToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXFToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub EMFToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMFToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub JPGToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JPGToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub WMFToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WMFToolStripMenuItem.CheckedChanged
        btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub FileSystemWatcher1_Created(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        On Error Resume Next
        ' Only these extensions trigger a refresh; other files appearing in the watched folder are
        ' ignored.
        Dim ricDoc = e.Name.ToLower.EndsWith(".dxf") Or e.Name.ToLower.EndsWith(".dwg") Or e.Name.ToLower.EndsWith(".jpg") Or e.Name.ToLower.EndsWith(".bmp") Or e.Name.ToLower.EndsWith(".png") Or e.Name.ToLower.EndsWith(".gif") Or e.Name.ToLower.EndsWith(".wmf") Or e.Name.ToLower.EndsWith(".json") Or e.Name.ToLower.EndsWith(".ifc")
        If ricDoc Then btnDXF_Aggiorna.PerformClick()
    End Sub

    Private Sub FileSystemWatcher1_Deleted(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        On Error Resume Next
        Dim ricDoc = e.Name.ToLower.EndsWith(".dxf") Or e.Name.ToLower.EndsWith(".dwg") Or e.Name.ToLower.EndsWith(".jpg") Or e.Name.ToLower.EndsWith(".bmp") Or e.Name.ToLower.EndsWith(".png") Or e.Name.ToLower.EndsWith(".gif") Or e.Name.ToLower.EndsWith(".wmf") Or e.Name.ToLower.EndsWith(".json") Or e.Name.ToLower.EndsWith(".ifc")
        If ricDoc Then btnDXF_Aggiorna.PerformClick()
    End Sub

    ''' <summary>
    ''' Replaces the folder of the selected tab: the dialog accepts a non-existing file name, so
    ''' confirming the "Seleziona" placeholder in a folder returns that folder through
    ''' GetDirectoryName.
    ''' </summary>
    Private Sub btnDXF_ModificaCartella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_ModificaCartella.Click
        On Error Resume Next
        Button1.PerformClick()
        Dim v As New Cartelle(CartellaINI, CartellaDXF, (Not ViewMode = E_VIEW.IFC) And (Not ViewMode = E_VIEW.gbXML))
        Dim d As New OpenFileDialog
        d.CheckFileExists = False
        d.CheckPathExists = True
        ' The Cartelle item index is assumed to match the tab index, since the tabs are built from
        ' the same list in the same order.
        d.InitialDirectory = v.Item(TabControlAdv1.SelectedIndex)
        d.Title = My.Resources.Seleziona_una_cartella
        d.FileName = "Seleziona"
        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            v.Item(TabControlAdv1.SelectedIndex) = System.IO.Path.GetDirectoryName(d.FileName)
            v.Salva()
            FlowLayoutPanel1.Controls.Clear()
            DXF_AnteprimaCartelle()
        End If
    End Sub

    ''' <summary>
    ''' Adds a folder chosen the same way as in btnDXF_ModificaCartella_Click, saves the list and
    ''' selects the new last tab.
    ''' </summary>
    Private Sub btnDXF_NuovaCartella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_NuovaCartella.Click
        On Error Resume Next
        Button1.PerformClick()
        Dim d As New OpenFileDialog
        d.CheckFileExists = False
        d.CheckPathExists = True
        d.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        d.Title = My.Resources.Seleziona_una_cartella
        d.FileName = "Seleziona"
        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            FlowLayoutPanel1.Controls.Clear()
            Dim v As New Cartelle(CartellaINI, CartellaDXF, (Not ViewMode = E_VIEW.IFC) And (Not ViewMode = E_VIEW.gbXML))
            v.Add(System.IO.Path.GetDirectoryName(d.FileName))
            v.Salva()
            DXF_AnteprimaCartelle(True)
        End If
    End Sub

    ''' <summary>
    ''' Removing the tab raises TabControlAdv1_ControlRemoved, which drops the folder from the saved
    ''' list and rebuilds.
    ''' </summary>
    Private Sub btnDXF_ChiudiCartella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_ChiudiCartella.Click
        On Error Resume Next
        If TabControlAdv1.TabPages.Count > 1 Then
            Button1.PerformClick()
            If TabControlAdv1.SelectedIndex = -1 Then Exit Sub
            ' Blocks TabControlAdv1_SelectedIndexChanged while the removal moves the selection.
            TabControlAdv1.Tag = "A"
            TabControlAdv1.TabPages.RemoveAt(TabControlAdv1.SelectedIndex)
            TabControlAdv1.Tag = ""
        Else
            MsgBox(My.Resources.Non_posso_chiudere_l_unica_car, vbInformation, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Common refresh path used by most other handlers: close the layer panel, clear the list and
    ''' rebuild tabs and files.
    ''' </summary>
    Private Sub btnDXF_Aggiorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_Aggiorna.Click
        On Error Resume Next
        Button1.PerformClick()
        FlowLayoutPanel1.Controls.Clear()
        DXF_AnteprimaCartelle()
    End Sub

    ''' <summary>
    ''' Creates a sample drawing in the current folder when it does not exist, opens it with its
    ''' associated program, waits for that program to close and then rebuilds the list so changes
    ''' show up.
    ''' </summary>
    Private Sub btnDXF_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_Nuovo.Click
        On Error Resume Next
        Dim cartella As String = TabControlAdv1.TabPages.Item(TabControlAdv1.SelectedIndex).Tag
        Dim rid = IO.Path.Combine(cartella, "esempio_ponte_termico.dwg")
        If Not File.Exists(rid) Then Strumenti.DXFViewer.PontiFEM_CreaNuovo(rid)
        If File.Exists(rid) Then
            ' Cleared so that Err.Number below reflects only the start of the process and the
            ' wait.
            Err.Clear()
            Dim sh As Process = Process.Start(rid)
            sh.WaitForExit()
            If Err.Number = 0 Then
                DXF_AnteprimaCartelle()
            Else
                MsgBox(My.Resources.String1 & vbCrLf & Err.Description, vbInformation, My.Resources.Attenzione)
            End If
        Else
            MsgBox(My.Resources.Attenzione_non_riesco_ad_esegu & vbCrLf & Err.Description, vbInformation, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' In the IFC view the selected file goes to the BIM viewer; otherwise it opens in its
    ''' associated program and, after that program exits, the checked button's preview is redrawn
    ''' from the saved file.
    ''' </summary>
    Private Sub btnDXF_ModificaDXF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_ModificaDXF.Click
        On Error Resume Next
        Dim nomefile As String = btnDXF_Importa.Tag
        If Not nomefile = "" Then
            If ViewMode = E_VIEW.IFC Then
                Termolog_AvviaBIMViewer(nomefile)
            Else
                Dim sh As Process = Process.Start(nomefile)
                sh.WaitForExit()
                For n = 0 To FlowLayoutPanel1.Controls.Count - 1
                    For n1 = 0 To FlowLayoutPanel1.Controls(n).Controls.Count - 1
                        If DirectCast(FlowLayoutPanel1.Controls(n).Controls(n1), RadioButton).Checked Then
                            Dim btn As RadioButton = DirectCast(FlowLayoutPanel1.Controls(n).Controls(n1), RadioButton)
                            DxfPreview.DXFDisegnaAnteprima(btn, nomefile,,,,,, "", SmoothingMode.HighQuality, Not ToolStripButton_Anteprima.Checked)
                        End If
                    Next
                Next
            End If
        Else
            MsgBox(My.Resources.Seleziona_il_disegno_da_modifi, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub btnDXF_Importa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDXF_Importa.Click
        On Error Resume Next
        Dim nomefile As String = btnDXF_Importa.Tag
        If nomefile <> "" Then
            RaiseEvent Importa(nomefile)
        Else
            MsgBox(My.Resources.Seleziona_il_disegno_da_import, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Fires for every tab page removed from the control; tabs with an empty Tag are skipped, the
    ''' others have their folder removed from the saved list before the tabs are rebuilt.
    ''' </summary>
    Private Sub TabControlAdv1_ControlRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TabControlAdv1.ControlRemoved
        On Error Resume Next
        If pEsci Then Exit Sub
        If ShuttingDown Then Exit Sub
        If e.Control.Tag = "" Then Exit Sub
        FlowLayoutPanel1.Controls.Clear()
        Dim v As New Cartelle(CartellaINI, CartellaDXF, (Not ViewMode = E_VIEW.IFC) And (Not ViewMode = E_VIEW.gbXML))
        v.Remove(e.Control.Tag)
        v.Salva()
        DXF_AnteprimaCartelle(True)
    End Sub

    Private Sub TabControlAdv1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAdv1.MouseClick
        ' Ctrl+click on a tab opens its folder, like a double-click.
        If My.Computer.Keyboard.CtrlKeyDown Then DXF_MostraCartella()
    End Sub

    Private Sub TabControlAdv1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAdv1.MouseDoubleClick
        On Error Resume Next
        If TabControlAdv1.SelectedTab Is Nothing Then Exit Sub
        DXF_MostraCartella()
    End Sub

    Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        On Error Resume Next
        ' Skips the rebuild while the tabs are empty or while a method has set the Tag to block
        ' it.
        If TabControlAdv1.TabPages.Count = 0 Or TabControlAdv1.Tag <> "" Then Exit Sub
        FlowLayoutPanel1.Controls.Clear()
        DXF_AggiornaElencoDisegni(False)

    End Sub

    Private Sub TextBoxX1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRicerca.KeyDown
        If e.KeyCode = Keys.Enter Then
            Ricerca()
        End If
    End Sub

    Private Sub btnChiudiRicerca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRicerca.ButtonCustomClick
        Me.txtRicerca.Text = ""
        Ricerca()
    End Sub

    ''' <summary>
    ''' Runs off the UI thread; the private overload marshals every control it creates back through
    ''' Invoke.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        DXF_AggiornaElencoDisegni(pDXF_Cartella, txtRicerca.Text)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        SpegniProgress()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SplitContainerDXF.Panel2Collapsed = True
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Anteprima.Click

        ' The toggle is flipped by hand here; the new state is saved as the DWG or image preview
        ' option according to the view mode, and the state change then raises
        ' ToolStripButton1_CheckedChanged.
        sender.checked = Not sender.checked
        If ViewMode = E_VIEW.DxfDwg Then
            opzioniGenerali.legge10.AnteprimaDWG = sender.checked
            OpzioniNew.Salva()
        ElseIf ViewMode = E_VIEW.Immagini Then
            opzioniGenerali.legge10.AnteprimaImg = sender.checked
            OpzioniNew.Salva()
        End If

    End Sub
    ''' <summary>
    ''' Any change of the preview toggle, by click or from code, closes the layer panel and rebuilds
    ''' the list so buttons are recreated with or without placeholders.
    ''' </summary>
    Private Sub ToolStripButton1_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButton_Anteprima.CheckedChanged
        Button1.PerformClick()
        FlowLayoutPanel1.Controls.Clear()
        DXF_AnteprimaCartelle()
    End Sub

    ''' <summary>
    ''' Shared by all instances: only the most recently started preview thread is tracked.
    ''' </summary>
    Private Shared thAnteprima As Threading.Thread
    ''' <summary>
    ''' Starts a new preview thread each call; callers stop the previous one first through
    ''' terminaThreadAnteprime.
    ''' </summary>
    Public Sub generaAnteprime(ByVal listaFile As List(Of String), ByVal aggiungiBottoni As Boolean, ByVal altezza As Integer, ByVal larghezza As Integer, ByVal SmoothMod As SmoothingMode)
        thAnteprima = New Threading.Thread(Sub() generaAnteprime_Thread(listaFile, aggiungiBottoni, altezza, larghezza, SmoothMod))
        thAnteprima.Start()
    End Sub

    ''' <summary>
    ''' Blocks the caller until the current preview thread finishes.
    ''' </summary>
    Public Sub attendiAnteprime()
        thAnteprima.Join()
    End Sub

    ' The running thread is asked to stop before its next file and awaited: under Mono, Thread.Abort of a thread
    ' inside a GDI+ call ends the whole program ("Cannot transition thread ... from STATE_BLOCKING").
    Private Shared fermaAnteprime As Boolean
    Public Sub terminaThreadAnteprime()
        If Not IsNothing(thAnteprima) AndAlso thAnteprima.IsAlive Then
            fermaAnteprime = True
            thAnteprima.Join()
            ' Reset after the join so the next preview thread starts with a clear flag.
            fermaAnteprime = False
        End If
    End Sub

    ''' <summary>
    ''' For each file: read the drawing, fit it into the bitmap, draw it or a centred DWG icon when
    ''' it cannot be read, write the file name across the top, save the image in the temporary
    ''' folder and push it into the matching button.
    ''' </summary>
    Private Sub generaAnteprime_Thread(ByVal listaFile As List(Of String), ByVal aggiungiBottoni As Boolean, ByVal altezza As Integer, ByVal larghezza As Integer, ByVal SmoothMod As SmoothingMode)
        Try
            ' Top of the file name text box; 3 pixels for drawn previews, moved to 6 when the icon
            ' is drawn instead.
            Dim VERTICALE As Integer = 3
            Const ALTEZZA_TESTO As Integer = 16

            For Each nomefile As String In listaFile
                ' Checked once per file, so a stop request takes effect only after the current
                ' file is done.
                If fermaAnteprime Then Exit For
                Dim graphics3D As GDIGraphics3D = Nothing

                Dim bounds As New WW.Math.Bounds3D()
                Dim to2D As WW.Math.Matrix4D = WW.Math.Matrix4D.Identity

                ' The image name is the file name plus ".jpg", under the user's temporary folder;
                ' any older copy is deleted first.
                Dim nomeImg As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Path.GetFileName(nomefile) & ".jpg")
                If File.Exists(nomeImg) Then File.Delete(nomeImg)
                Dim Model As DxfModel = Nothing

                If nomefile.ToLower.EndsWith(".dxf") OrElse nomefile.ToLower.EndsWith(".dwg") Then
                    Try
                        If nomefile.ToLower.EndsWith(".dxf") Then
                            Model = DxfReader.Read(nomefile)
                        Else
                            Model = DwgReader.Read(nomefile)
                        End If

                        ' The background setting renders the drawing for a white background.
                        graphics3D = New GDIGraphics3D(GraphicsConfig.WhiteBackgroundCorrectForBackColor)

                        If Not IsNothing(Model) Then
                            graphics3D.CreateDrawables(Model)
                        End If

                        bounds = New WW.Math.Bounds3D()
                        ' Fills bounds with the model extents as seen through to2D, which stays
                        ' the identity matrix.
                        graphics3D.BoundingBox(bounds, to2D)

                        ' generate 2D transform to fit the correct part of the model in the bitmap
                        Dim border As Double = larghezza * 1 / 8
                        Dim p1 As New Point3D(border, altezza - border, 0)
                        Dim p2 As New Point3D(larghezza - border, border, 0)
                        Dim p3 As New Point3D(larghezza / 2, altezza / 2, 0)
                        Dim scaleTransform As Matrix4D = DxfUtil.GetScaleTransform(bounds.Corner1, bounds.Corner2, bounds.Center, p1, p2, p3)
                        graphics3D.To2DTransform = scaleTransform * to2D
                    Catch ex As Exception
                        System.Diagnostics.Debug.WriteLine(ex.Message)
                    End Try
                End If
                Dim bmp = New Bitmap(larghezza, altezza, Imaging.PixelFormat.Format32bppArgb)
                Dim g = Graphics.FromImage(bmp)

                g.SmoothingMode = SmoothMod
                If SmoothMod = SmoothingMode.HighQuality Then g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit

                If Not IsNothing(Model) AndAlso Not IsNothing(graphics3D) Then
                    graphics3D.Draw(g, New System.Drawing.Rectangle(0, 0, larghezza, altezza))
                Else
                    Err.Clear()
                    g.SmoothingMode = SmoothMod
                    If SmoothMod = SmoothingMode.HighQuality Then g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit

                    larghezza = bmp.Width
                    altezza = bmp.Height

                    VERTICALE = 6
                    Dim larImg As Single = 40
                    ' The icon is 40 pixels wide and keeps the resource's aspect ratio.
                    Dim alteImg As Single = larImg * My.Resources.DWG.Height / My.Resources.DWG.Width
                    ' Centres the icon: in a 300 × 165 bitmap it starts at x = 150 − 20 = 130.
                    Dim centroX As Single = (larghezza / 2) - (larImg / 2)
                    Dim centroY As Single = (altezza / 2) - (alteImg / 2)
                    g.DrawImage(My.Resources.DWG, centroX, centroY, larImg, alteImg)
                End If

                ' The name sits in a 16-pixel strip across the full width, centred and cut with an
                ' ellipsis when too long.
                Dim rid As New Rectangle(0, VERTICALE, larghezza, ALTEZZA_TESTO)
                Dim sf As New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                Dim rid_nome As String = IO.Path.GetFileName(nomefile)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                g.DrawString(rid_nome, fontNuovoPiccolo, Brushes.Black, rid, sf)

                bmp.Save(nomeImg, Imaging.ImageFormat.Png)
                g.Dispose()
                bmp.Dispose()
                bmp = Nothing


                ' Called from the preview thread for each file as soon as its image is saved, so
                ' previews appear one by one.
                aggiornaAnteprima(nomefile, nomeImg)
            Next
        Catch ex As Exception
            Debug.WriteLine("Errore caricamento anteprime dwg/dxf")
        End Try
    End Sub

    ''' <summary>
    ''' Searches the group panels of the list for radio buttons whose Tag equals the full path and
    ''' loads the saved image into each of them.
    ''' </summary>
    Private Sub aggiornaAnteprima(ByVal nome As String, ByVal nomeImg As String)


        For n = 0 To FlowLayoutPanel1.Controls.Count - 1
            If TypeOf FlowLayoutPanel1.Controls(n) Is Panel Then
                For n1 = 0 To FlowLayoutPanel1.Controls(n).Controls.Count - 1
                    If TypeOf FlowLayoutPanel1.Controls(n).Controls(n1) Is RadioButton Then
                        If FlowLayoutPanel1.Controls(n).Controls(n1).Tag = nome Then
                            Dim btn As RadioButton = DirectCast(FlowLayoutPanel1.Controls(n).Controls(n1), RadioButton)
                            btn.Image = Immagini.CaricaImmagine(nomeImg)
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Base folder for the saved folder list and the folder watched for new or deleted files.
    ''' </summary>
    Public Property CartellaDXF As String
    Public Property CartellaINI As String
    ''' <summary>
    ''' Chooses the wildcards, the preview option and the IFC/gbXML handling; defaults to DXF and
    ''' DWG.
    ''' </summary>
    Public Property ViewMode As E_VIEW = E_VIEW.DxfDwg
    Public Property Applicazione As E_APPLICAZIONE = E_APPLICAZIONE.InputGrafico

    Public Enum E_APPLICAZIONE As Integer
        InputGrafico = 0
        PontiFEM = 1
        ' named by part 016 (IG)
        Standard = 2
        ' named by part 026 (its drawing's designer)
        Editor_di_Materiali = 3
    End Enum

    Public Enum E_VIEW As Integer
        DxfDwg = 0
        Immagini = 1
        PDF = 2
        IFC = 3
        gbXML = 4
        ' named by part 016 (IG)
        Preview = 5
        ' named by part 026 (its drawing's designer)
        strutture = 6
    End Enum

    Delegate Sub Invisibile()

End Class
End Namespace
