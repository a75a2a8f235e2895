' Shows the entities in Disegno3D in an Eyeshot 3D view, saves PNG snapshots of that view to the
' temp folder, and lets the user attach a text caption to each snapshot. On Load, Anteprima fills
' the thumbnail list from the PNG files already on disk. On Shown, Mostra builds the view control
' on first use, loads the entities and sets up rendering before the view is zoomed to fit. Each
' list item's Tag holds the full PNG path, and its caption lives next to it as that path plus
' ".txt". Capturing, deleting, caption editing and tooltips all work through that pair of files.
' Disegno3D must be assigned before the form is shown, because it is read only once, inside
' Mostra.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools.XPMenus

Namespace TERMOLOG.IG
Public Class frmDiagnosi_3D

    ''' <summary>
    ''' Stays Nothing until TRED_CreaControllo runs from Mostra on Shown, so anything that runs
    ''' earlier finds no model.
    ''' </summary>
    Private ViewPort1 As devDept.Eyeshot.Model
    Private Viewporta As devDept.Eyeshot.Viewport
    ''' <summary>
    ''' Given to ProgressBarL as its cancel button, so it must be declared before the progress bar
    ''' field that uses it.
    ''' </summary>
    Private CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    ''' <summary>
    ''' Attached to the model as its progress bar in TRED_CreaControllo.
    ''' </summary>
    Private ProgressBarL As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(CType(2, devDept.Eyeshot.ProgressBar.styleType), 0, "Idle", Color.Black, Color.Transparent, Color.Green, 1.0R, True, CancelToolBarButton1, False)
    ''' <summary>
    ''' Used as Viewporta's background. TRED_CreaControllo switches it to Gradient, and Mostra then
    ''' sets both gradient colours to white.
    ''' </summary>
    Private BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(CType(2, devDept.Graphics.backgroundStyleType), Color.FromArgb(245, 245, 245), Color.White, Color.FromArgb(102, 163, 210), 0.75R, Nothing, CType(0, devDept.Graphics.colorThemeType), 0.3R)
    ''' <summary>
    ''' Starting camera of Viewporta. Mostra then replaces its orientation with SetView(Left) and
    ''' changes it to parallel projection.
    ''' </summary>
    Private Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0R, 0R, 50.0R), 600.0R, New devDept.Geometry.Quaternion(0.086824088833465166R, 0.15038373318043533R, 0.492403876506104R, 0.85286853195244339R), CType(1, devDept.Graphics.projectionType), 50.0R, 2.0R, False)
    Private HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
    Private MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Private ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Private ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Private PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Private RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Private ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
    ''' <summary>
    ''' Holds the seven navigation buttons, in the order Home, Magnifying Glass, Zoom Window, Zoom,
    ''' Pan, Rotate, Zoom Fit.
    ''' </summary>
    Private ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(CType(2, devDept.Eyeshot.ToolBar.positionType), True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
    ''' <summary>
    ''' A grid on the XY plane running from -100 to 100 on both axes, with a step of 5. Mostra hides
    ''' the grid of the first viewport.
    ''' </summary>
    Private Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0R), 5.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0R, 0R, 0R), New devDept.Geometry.Vector3D(0R, 0R, 1.0R)), Color.FromArgb(127, 128, 128, 128), Color.FromArgb(127, 32, 32, 32), Color.FromArgb(127, 32, 32, 32), False, True, False, False, 10, 100, 5, Color.FromArgb(127, 90, 90, 90), Color.Transparent, False)
    ''' <summary>
    ''' The middle mouse button with no modifier rotates, with Shift (ZoomSettings1) it zooms, and
    ''' with Ctrl (PanSettings1) it pans. Mostra later sets rotation to Turntable around the model
    ''' center.
    ''' </summary>
    Private RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, CType(1, devDept.Eyeshot.rotationCenterType), New devDept.Geometry.Point3D(0R, 0R, 0R), False)
    Private ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, CType(1, devDept.Eyeshot.zoomStyleType), False, 1.0R, Color.DeepSkyBlue, CType(1, devDept.Eyeshot.Camera.perspectiveFitType), False, 10)
    Private PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
    ''' <summary>
    ''' Examine navigation on the left button, with the camera kept inside a cube from -1000 to 1000
    ''' on each axis.
    ''' </summary>
    Private NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
    Private SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
    Private CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(Color.Black, Color.FromArgb(80, 80, 80), Color.FromArgb(80, 80, 80), Color.OrangeRed, "", "X", "Y", "Z", True, CType(2, devDept.Eyeshot.coordinateSystemPositionType), 37, False)
    ''' <summary>
    ''' Both this symbol and CoordinateSystemIcon1 are made invisible in TRED_CreaControllo.
    ''' </summary>
    Private OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, CType(0, devDept.Eyeshot.originSymbolStyleType), Color.Black, Color.Red, Color.Green, Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
    Private ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon()

    Public Property Modificato As Boolean

    ''' <summary>
    ''' Added to the model when the form is first shown. If it is Nothing or empty, the model stays
    ''' empty and ScattaFoto captures nothing.
    ''' </summary>
    Public Property Disegno3D As List(Of devDept.Eyeshot.Entities.Entity)

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' DoEvents processes the pending window messages between building the view and ZoomFit, and
    ''' Invalidate forces a repaint with the fitted camera.
    ''' </summary>
    Private Sub frmDiagnosi_3D_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
        Application.DoEvents()
        ViewPort1.ZoomFit()
        ViewPort1.Invalidate()
    End Sub

    ''' <summary>
    ''' Runs before Shown, so the snapshot list is filled from disk while the 3D control does not
    ''' exist yet.
    ''' </summary>
    Private Sub frmDiagnosi_3D_Load(sender As Object, e As EventArgs) Handles Me.Load
        Anteprima()
    End Sub


    ''' <summary>
    ''' Keyboard shortcuts. They are ignored while the caption box has focus, so typing Z, arrows or
    ''' Delete edits the text instead of moving the view or deleting snapshots. Delete and Insert go
    ''' through the buttons, so they run the same code as a click, including the delete
    ''' confirmation.
    ''' </summary>
    Private Sub frmDiagnosi_3D_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        If txtDidascalia.Focused = True Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Z
                ViewPort1.ZoomFit()
            Case Keys.Add
                ViewPort1.ZoomIn(10)
            Case Keys.Subtract
                ViewPort1.ZoomOut(10)
            Case Keys.Delete
                btnElimina.PerformClick()
            Case Keys.Insert
                btnScatta.PerformClick()
            Case Keys.Next
                ' Page Down and Page Up turn the view by 90 degrees, and the arrow keys by 5.
                ViewPort1.RotateDown(90.0)
            Case Keys.Prior      'PagSu
                ViewPort1.RotateUp(90.0)
            Case Keys.Up
                ViewPort1.RotateUp(5.0)
            Case Keys.Down
                ViewPort1.RotateDown(5.0)
            Case Keys.Left
                ViewPort1.RotateLeft(5.0)
            Case Keys.Right
                ViewPort1.RotateRight(5.0)
            Case Keys.Home
                ViewPort1.SetView(devDept.Eyeshot.viewType.Isometric)
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' The selected item's PNG path is stored in txtDidascalia.Tag, which SalvaDidascalia later
    ''' uses to know which caption file to write when the box loses focus.
    ''' </summary>
    Private Sub ListViewEx1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListViewEx1.ItemSelectionChanged
        On Error Resume Next
        txtDidascalia.Tag = e.Item.Tag
        Dim testo As String = txtDidascalia.Tag & ".txt"
        txtDidascalia.Text = ""
        ' The caption file is the image path plus ".txt", for example diagnosi_3d_3.png.txt. If it
        ' is missing, the box stays empty.
        If IO.File.Exists(testo) = True Then testo = IO.File.ReadAllText(testo) : txtDidascalia.Text = testo
        PanelTesto.Visible = True
    End Sub

    ''' <summary>
    ''' Each time the caption box loses focus, the text is saved to the file named by its Tag and
    ''' the panel is hidden.
    ''' </summary>
    Private Sub TextBoxX1_LostFocus(sender As Object, e As EventArgs) Handles txtDidascalia.LostFocus
        SalvaDidascalia()
        PanelTesto.Visible = False
    End Sub

    Private Sub btnScatta_Click(sender As Object, e As EventArgs) Handles btnScatta.Click
        ScattaFoto()
    End Sub

    ''' <summary>
    ''' Builds one list holding each selected PNG and its caption file, then deletes them together.
    ''' Anteprima then rebuilds the list from disk, so the thumbnail indexes match the files that
    ''' remain.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If MsgBox(My.Resources.Elimino_gli_elementi_seleziona, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Dim elenco As New List(Of String)
        For k = 0 To ListViewEx1.SelectedItems.Count - 1
            elenco.Add(ListViewEx1.SelectedItems(k).Tag)
            elenco.Add(ListViewEx1.SelectedItems(k).Tag & ".txt")
        Next
        Strumenti.Programma.EliminaFiles(elenco.ToArray)
        Anteprima()
    End Sub

    ''' <summary>
    ''' Sets the button icons and a flat renderer for the toolbar. It runs from the constructor,
    ''' before Load.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        btnScatta.Image = My.Resources.aggiungi_16
        btnElimina.Image = My.Resources.elimina_16

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
    End Sub

    Public Sub New_Load()

    End Sub

    ''' <summary>
    ''' Creates the Eyeshot model and its single viewport. The guard at the top means a second call
    ''' does nothing.
    ''' </summary>
    Private Sub TRED_CreaControllo()
        On Error Resume Next
        If ViewPort1 IsNot Nothing Then Exit Sub
        '============================================
        ViewPort1 = New devDept.Eyeshot.Model
        ViewPort1.Unlock("YOUR-EYESHOT-LICENSE-KEY")
        ViewPort1.Dock = DockStyle.Fill
        ViewPort1.ActionMode = devDept.Eyeshot.actionType.None
        ViewPort1.Cursor = System.Windows.Forms.Cursors.Default
        ViewPort1.Name = "ViewportLayout1"
        ViewPort1.ProgressBar = ProgressBarL
        ViewPort1.TabIndex = 0
        ViewPort1.Text = "ViewportLayout1"
        ViewPort1.BackColor = Color.White
        ViewPort1.AmbientLight = Color.White

        Dim GPU As Boolean
        Dim ChiediGPU As Boolean
        Strumenti.Programma.GetOpzioni3D(GPU, ChiediGPU)
        ' Chooses between two renderer values depending on the GPU option read from the program
        ' settings. The hardware-acceleration prompt also follows those settings.
        ViewPort1.Renderer = CType(IIf(GPU = True, 1, 0), devDept.Eyeshot.rendererType)
        ViewPort1.AskForHardwareAcceleration = ChiediGPU

        ' The control is added to the panel first, and Viewporta is then sized to the panel's
        ' current width and height.
        SplitContainer1.Panel1.Controls.Add(ViewPort1)           'porto il controllo viewport nel pannello
        'controllo viewport: disegno==============================
        Dim sizeA As New  Size(SplitContainer1.Panel1.Width, SplitContainer1.Panel1.Height)
        Viewporta = New devDept.Eyeshot.Viewport()
        Viewporta.Size = sizeA
        Viewporta.Location = New Point(0, 0)
        Viewporta.Background = BackgroundSettings1
        Viewporta.Camera = Camera1
        Viewporta.DisplayMode = devDept.Eyeshot.displayType.Shaded
        Viewporta.ShowLabels = True
        Viewporta.Rotate = RotateSettings1
        Viewporta.Zoom = ZoomSettings1
        Viewporta.Pan = PanSettings1

        ' Becomes Viewports(0), the viewport that Mostra resizes and configures.
        ViewPort1.Viewports.Add(Viewporta)

        ViewCubeIcon1.TextColor = Color.Black

        ViewCubeIcon1.BackColor = Color.Silver
        ViewCubeIcon1.FrontColor = Color.Silver
        ViewCubeIcon1.BottomColor = Color.Silver
        ViewCubeIcon1.LeftColor = Color.Silver
        ViewCubeIcon1.RightColor = Color.Silver
        ViewCubeIcon1.TopColor = Color.Silver

        OriginSymbol1.Visible = False
        CoordinateSystemIcon1.Visible = False

        BackgroundSettings1.StyleMode = devDept.Graphics.backgroundStyleType.Gradient

    End Sub

    ''' <summary>
    ''' Builds the control if needed, adds the entities and applies the display settings. The
    ''' entities are added with AddRange, so calling this again would add them a second time. Only
    ''' Shown calls it.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        TRED_CreaControllo()
        '================================================================
        If Disegno3D IsNot Nothing AndAlso Disegno3D.Count > 0 Then ViewPort1.Entities.AddRange(Disegno3D)
        '================================================================
        ViewPort1.Shaded.EdgeColorMethod = devDept.Eyeshot.edgeColorMethodType.SingleColor
        ViewPort1.Shaded.EdgeColor = Color.FromArgb(210, 210, 210)
        ViewPort1.Shaded.EdgeThickness = 1
        ViewPort1.Shaded.ShowEdges = True

        ViewPort1.Shaded.ShadowMode = devDept.Graphics.shadowType.FullForSel
        ViewPort1.Shaded.SilhouettesDrawingMode = devDept.Eyeshot.silhouettesDrawingType.PreserveQuality

        ' The rendered mode copies the shaded shadow mode and edge style, so both display modes
        ' look alike.
        ViewPort1.Rendered.ShadowMode = ViewPort1.Shaded.ShadowMode
        ViewPort1.Rendered.RealisticShadowQuality = devDept.Graphics.realisticShadowQualityType.High
        ViewPort1.Rendered.PlanarReflections = False
        ViewPort1.Rendered.PlanarReflectionsIntensity = 0.3
        ViewPort1.Rendered.EdgeColorMethod = devDept.Eyeshot.edgeColorMethodType.SingleColor
        ViewPort1.Rendered.EdgeColor = Color.FromArgb(210, 210, 210)
        ViewPort1.Rendered.EdgeThickness = 1
        ViewPort1.Rendered.ShowEdges = True
        ViewPort1.ActiveViewport.AutoHideLabels = True

        ViewPort1.AmbientLight = Color.Tomato

        ViewPort1.AntiAliasing = True

        ViewPort1.ActiveViewport.DisplayMode = devDept.Eyeshot.displayType.Shaded

        ViewPort1.Light2.Active = True

        ViewPort1.HiddenLines.DashedHiddenLines = True

        ' The view is set to Left and parallel projection before AdjustNearAndFarPlanes, so the
        ' clipping planes are computed for the final camera.
        ViewPort1.SetView(devDept.Eyeshot.viewType.Left)

        ViewPort1.ActiveViewport.Camera.ProjectionMode = devDept.Graphics.projectionType.Parallel

        ViewPort1.AdjustNearAndFarPlanes()

        ViewPort1.PlanarShadowOpacity = 0.1

        ViewPort1.ActiveViewport.Rotate.RotationMode = devDept.Eyeshot.rotationType.Turntable
        ViewPort1.ActiveViewport.Rotate.RotationCenter = devDept.Eyeshot.rotationCenterType.ModelCenter
        '=========================================================================================================================
        ViewPort1.Viewports(0).Size = ViewPort1.Size
        ViewPort1.Viewports(0).Grid.Visible = False
        ViewPort1.Viewports(0).Grid.AlwaysBehind = False
        ViewPort1.Viewports(0).DisplayMode = ViewPort1.ActiveViewport.DisplayMode
        ViewPort1.ActiveViewport.Background.StyleMode = devDept.Graphics.backgroundStyleType.Gradient
        ViewPort1.ActiveViewport.Background.BottomColor = Color.White
        ViewPort1.ActiveViewport.Background.TopColor = Color.White
    End Sub

    Private Sub Registra()
    End Sub

    ''' <summary>
    ''' Renders the view to the clipboard, reads the image back and saves it as PNG to the next free
    ''' name. The clipboard is cleared only once the file exists. The new thumbnail is then appended
    ''' without rescanning the folder.
    ''' </summary>
    Private Sub ScattaFoto()
        On Error Resume Next
        If ViewPort1.Entities Is Nothing OrElse ViewPort1.Entities.Count = 0 Then Exit Sub
        Dim FileN As String = getNextFile()
        If FileN = "" Then Exit Sub
        ViewPort1.CopyToClipboardRaster()
        Dim img As System.Drawing.Image = Clipboard.GetImage
        img.Save(FileN, System.Drawing.Imaging.ImageFormat.Png)
        img.Dispose()
        If IO.File.Exists(FileN) = False Then Exit Sub
        Clipboard.Clear()
        AggiungiAnteprima(FileN)
    End Sub

    ''' <summary>
    ''' Returns the first diagnosi_3d_N.png name that does not exist yet, for N from 1 to 100. If 1
    ''' and 2 exist it returns number 3, and numbers freed by deletion are reused. When all 100 are
    ''' taken it returns "" and ScattaFoto stops.
    ''' </summary>
    Private Function getNextFile() As String
        On Error Resume Next
        Dim root As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "diagnosi_3d_{0}.png")
        Dim nome As String
        For k = 1 To 100
            nome = String.Format(root, k.ToString)
            If IO.File.Exists(nome) = False Then Return nome
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds the thumbnail list from every matching PNG under the temp folder, including
    ''' subfolders. Each item's ImageIndex equals its position, because images and items are added
    ''' in the same order. Items have empty text, so only the thumbnail shows.
    ''' </summary>
    Private Sub Anteprima()
        Dim elenco As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Archivi.ClGlobal.folderTemp, FileIO.SearchOption.SearchAllSubDirectories, "diagnosi_3d_*.png")
        ImageList1.Images.Clear()
        Dim ListaI As New List(Of Image)
        Dim ListaL As New List(Of ListViewItem)
        For k = 0 To elenco.Count - 1
            ListaI.Add(Strumenti.Immagini.CaricaImmagine(elenco(k)))
            ListaL.Add(New ListViewItem(""))
            ListaL(ListaL.Count - 1).ImageIndex = ListaI.Count - 1
            ListaL(ListaL.Count - 1).Tag = elenco(k)
        Next
        ' The image list is filled before the items are added, so that every ImageIndex already
        ' points to a loaded image.
        ImageList1.Images.AddRange(ListaI.ToArray)
        ListViewEx1.Items.Clear()
        ListViewEx1.Items.AddRange(ListaL.ToArray)
        AggiornaTooltip()
        PanelTesto.Visible = False
    End Sub

    ''' <summary>
    ''' Appends one thumbnail. Its ImageIndex is Count - 1, read just after Add, so it matches the
    ''' image that was just added.
    ''' </summary>
    Private Sub AggiungiAnteprima(ByVal nome As String)
        On Error Resume Next
        ImageList1.Images.Add(Strumenti.Immagini.CaricaImmagine(nome))
        Dim itm As New ListViewItem("")
        itm.ImageIndex = ImageList1.Images.Count - 1
        itm.Tag = nome
        ListViewEx1.Items.Add(itm)
        itm.EnsureVisible()
    End Sub

    ''' <summary>
    ''' An empty Tag means no item has been selected yet, so there is no file to write. The old
    ''' caption file is deleted first and only non-empty text is written back, so clearing the box
    ''' removes the caption.
    ''' </summary>
    Private Sub SalvaDidascalia()
        On Error Resume Next
        If txtDidascalia.Tag = "" Then Exit Sub
        Dim testo As String = txtDidascalia.Tag & ".txt"
        If IO.File.Exists(testo) = True Then IO.File.Delete(testo)
        If txtDidascalia.Text <> "" Then IO.File.WriteAllText(testo, txtDidascalia.Text)
        AggiornaTooltip()
    End Sub

    ''' <summary>
    ''' Sets each item's tooltip from its caption file, or to empty when there is none. It runs
    ''' after every rebuild and every caption save, so the tooltips always match the files on disk.
    ''' </summary>
    Private Sub AggiornaTooltip()
        On Error Resume Next

        For k = 0 To ListViewEx1.Items.Count - 1
            Dim testo As String = ListViewEx1.Items(k).Tag & ".txt"
            If IO.File.Exists(testo) = True Then ListViewEx1.Items(k).ToolTipText = IO.File.ReadAllText(testo) Else ListViewEx1.Items(k).ToolTipText = ""
        Next
    End Sub

End Class
End Namespace
