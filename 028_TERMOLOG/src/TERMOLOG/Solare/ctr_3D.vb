' Displays a building model in an Eyeshot 3D view, with a sun-path chart, a movable sun light and
' screenshots that carry text captions. New_Load is the entry point: it stores the temp folder,
' source file, latitude and target file name, then Mostra creates the viewport once, loads the
' model, sizes the chart from the model's bounding box, and calls ricavaOstacoli. ricavaOstacoli
' turns the generic solids around the matching panel into bearing/elevation shading polygons in
' ostacoli and raises ostacoliGenerati. p3DRaggio, p3DRaggio_x, p3DRaggio_y and AngoloOrientamento
' are set by Mostra and read by the chart, the sun light and the obstacle code. Most methods use
' On Error Resume Next, so a failing statement is skipped rather than raised.
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports System.IO
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Solare
''' <summary>
''' Holds the viewport, the sun settings and the thumbnail list of saved screenshots; the viewport
''' itself is created lazily by TRED_CreaControllo.
''' </summary>
Public Class ctr_3D

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Model path; New_Load falls back to modelloIG.bin in the temp folder when it is given an
    ''' empty string, and its extension selects the loader in Mostra.
    ''' </summary>
    Public Property fileSorgente As String
    ''' <summary>
    ''' Passed to every clSole instance, so it drives both the drawn sun paths and the sun light
    ''' position.
    ''' </summary>
    Public Property Latitudine_sessagesimale As Double

    ''' <summary>
    ''' Read from orientazione.txt next to a .bin model and brought into 0..360 when negative (e.g.
    ''' -30 becomes 330); it is subtracted from bearings in the chart, the sun azimuth and the
    ''' obstacle angles.
    ''' </summary>
    Public Property AngoloOrientamento As Single

    ''' <summary>
    ''' ricavaOstacoli only processes panels whose Struttura.GUID occurs somewhere in this string.
    ''' </summary>
    Public Property nomefile As String
    ''' <summary>
    ''' Replaced with a new list on each ricavaOstacoli run that finds both a panel and obstacles;
    ''' otherwise it keeps its previous contents.
    ''' </summary>
    Public Property ostacoli As List(Of clOstacolo)

    ''' <summary>
    ''' Chooses which panel type ricavaOstacoli treats as the reference panel: thermal when True,
    ''' photovoltaic when False.
    ''' </summary>
    Private Property solareTermico As Boolean

    ''' <summary>
    ''' Declared WithEvents so its KeyDown is handled below; it stays Nothing until
    ''' TRED_CreaControllo runs.
    ''' </summary>
    Private WithEvents ViewPort1 As devDept.Eyeshot.Model
    Dim Viewporta As devDept.Eyeshot.Viewport

    ''' <summary>
    ''' The cancel button is handed to ProgressBarL, which TRED_CreaControllo assigns to the model
    ''' as its progress bar.
    ''' </summary>
    Dim CancelToolBarButton1 As New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim ProgressBarL As New devDept.Eyeshot.ProgressBar(CType(2, devDept.Eyeshot.ProgressBar.styleType), 0, "Idle", Color.Black, Color.Transparent, Color.Green, 1, True, CancelToolBarButton1, False)
    Dim BackgroundSettings1 As New devDept.Graphics.BackgroundSettings(CType(2, devDept.Graphics.backgroundStyleType), Color.FromArgb(245, 245, 245), Color.White, Color.FromArgb(102, 163, 210), 0.75, Nothing, CType(0, devDept.Graphics.colorThemeType), 0.3)

    ''' <summary>
    ''' Assigned to the viewport on creation, but Mostra later calls SetView and forces orthographic
    ''' projection after a model loads.
    ''' </summary>
    Dim Camera1 As New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0, 0, 50), 600, New devDept.Geometry.Quaternion(0.086824088833465165, 0.15038373318043533, 0.49240387650610407, 0.85286853195244343), devDept.Graphics.projectionType.Orthographic, 50, 2, False)
    Dim HomeToolBarButton1 As New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
    Dim MagnifyingGlassToolBarButton1 As New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim ZoomWindowToolBarButton1 As New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim ZoomToolBarButton1 As New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim PanToolBarButton1 As New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim RotateToolBarButton1 As New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
    Dim ZoomFitToolBarButton1 As New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
    Dim ToolBar1 As New devDept.Eyeshot.ToolBar(CType(2, devDept.Eyeshot.ToolBar.positionType), True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
    Dim Grid1 As New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100, -100, 0), New devDept.Geometry.Point3D(100, 100, 0), 5, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0, 0, 0), New devDept.Geometry.Vector3D(0, 0, 1)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, True, False, False, 10, 100, 5, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False)
    Dim RotateSettings1 As New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(CType(4194304, devDept.Eyeshot.mouseButtonsZPR), CType(0, devDept.Eyeshot.modifierKeys)), 10, True, 1, CType(0, devDept.Eyeshot.rotationType), CType(1, devDept.Eyeshot.rotationCenterType), New devDept.Geometry.Point3D(0, 0, 0), False)
    Dim ZoomSettings1 As New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(CType(4194304, devDept.Eyeshot.mouseButtonsZPR), CType(65536, devDept.Eyeshot.modifierKeys)), 25, True, CType(1, devDept.Eyeshot.zoomStyleType), False, 1, System.Drawing.Color.DeepSkyBlue, CType(1, devDept.Eyeshot.Camera.perspectiveFitType), False, 10)
    Dim PanSettings1 As New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(CType(4194304, devDept.Eyeshot.mouseButtonsZPR), CType(131072, devDept.Eyeshot.modifierKeys)), 25, True)
    Dim NavigationSettings1 As New devDept.Eyeshot.NavigationSettings(CType(0, devDept.Eyeshot.Camera.navigationType), New devDept.Eyeshot.MouseButton(CType(1048576, devDept.Eyeshot.mouseButtonsZPR), CType(0, devDept.Eyeshot.modifierKeys)), New devDept.Geometry.Point3D(-1000, -1000, -1000), New devDept.Geometry.Point3D(1000, 1000, 1000), 8, 50, 50)
    Private SavedViewsManager1 As New devDept.Eyeshot.Viewport.SavedViewsManager(8)


    Dim CoordinateSystemIcon1 As New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "", "X", "Y", "Z", True, CType(2, devDept.Eyeshot.coordinateSystemPositionType), 37, False)
    Dim OriginSymbol1 As New devDept.Eyeshot.OriginSymbol(10, CType(0, devDept.Eyeshot.originSymbolStyleType), System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
    Dim ViewCubeIcon1 As New devDept.Eyeshot.ViewCubeIcon

    ''' <summary>
    ''' Chart radius: 1.2 times the largest bounding-box side, e.g. a 20 x 30 x 10 box gives 36; it
    ''' also scales labels, the sun distance and the sun marker, and the +/- keys change it by 10.
    ''' </summary>
    Private p3DRaggio As Single
    ''' <summary>
    ''' X of the bounding-box centre; together with p3DRaggio_y it places the chart sphere and
    ''' offsets the sun marker.
    ''' </summary>
    Private p3DRaggio_x As Single
    Private p3DRaggio_y As Single
    ''' <summary>
    ''' Applied to the "sunchart" layer's visibility after loading and on each S key press.
    ''' </summary>
    Private mostraSunchart As Boolean = True
    ''' <summary>
    ''' Last sun Joint added by DisegnaSole, kept so it can be removed before a new one is drawn.
    ''' </summary>
    Private markerSole As Joint
    ''' <summary>
    ''' Indexes 0 to 3 drive Light1 to Light4 when index 4 is False; index 4 switches DisegnaSole to
    ''' the single sun light, Light5. New_Load sets index 4 to True.
    ''' </summary>
    Private Luci(4) As Boolean

    ''' <summary>
    ''' Bounding-box centre of the matched panel; all obstacle bearings and distances are measured
    ''' from it.
    ''' </summary>
    Private baricentroPannello As Point3D
    ''' <summary>
    ''' Folder for screenshots and their caption files; when it is Nothing, getNextFile returns an
    ''' empty string and Anteprima lists nothing.
    ''' </summary>
    Private cartellaTemp As String


    Public Event richiestaChiusura()
    Public Event ostacoliGenerati()

    ''' <summary>
    ''' Only creates the designer controls and toolbar images; the 3D view does not exist until
    ''' New_Load reaches Mostra.
    ''' </summary>
    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        InitForm()

    End Sub

    ''' <summary>
    ''' Thumbnails appear only if cartellaTemp is already set when the Load event fires.
    ''' </summary>
    Private Sub frmDiagnosi_3D_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Anteprima()
    End Sub

    ''' <summary>
    ''' The handler returns at once while the caption box has focus, so typing a caption does not
    ''' zoom, rotate or delete anything.
    ''' </summary>
    Private Sub frmDiagnosi_3D_KeyDown(sender As Object, e As KeyEventArgs) Handles ViewPort1.KeyDown
        On Error Resume Next
        If txtDidascalia.Focused Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Z
                ViewPort1.ZoomFit()
            Case Keys.Add
                ViewPort1.ZoomIn(10)
            Case Keys.Subtract
                ViewPort1.ZoomOut(10)
            Case Keys.Delete
                Call btnElimina.PerformClick()
            Case Keys.Insert
                Call btnScatta.PerformClick()
            Case Keys.Next
                ViewPort1.RotateDown(90)
            Case Keys.Prior
                ViewPort1.RotateUp(90)
            Case Keys.Up
                ViewPort1.RotateUp(5)
            Case Keys.Down
                ViewPort1.RotateDown(5)
            Case Keys.Left
                ViewPort1.RotateLeft(5)
            Case Keys.Right
                ViewPort1.RotateRight(5)
            Case Keys.Home
                ViewPort1.SetView(CType(8, devDept.Eyeshot.viewType))
            Case Keys.Escape
                RaiseEvent richiestaChiusura()
            Case Keys.S
                mostraSunchart = Not mostraSunchart
                ViewPort1.Layers.Item("sunchart").Visible = mostraSunchart
                ViewPort1.Invalidate()
            Case Keys.T
                SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
            ' The +/- keys resize the chart by 10 units and rebuild it; e.g. from 36, four presses
            ' of minus give -4, and TreD_Disegna_SunChart then adds nothing, so the chart
            ' disappears.
            Case Keys.Oemplus
                p3DRaggio += 10
                ViewPort1.Invalidate()
                ridisegnaSunchart()
            Case Keys.OemMinus
                p3DRaggio -= 10
                ViewPort1.Invalidate()
                ridisegnaSunchart()
        End Select
    End Sub

    ''' <summary>
    ''' The item's Tag holds the full PNG path, and its caption lives in a sidecar file with ".txt"
    ''' appended. The handler does not test e.IsSelected, so a deselection also loads that item's
    ''' caption.
    ''' </summary>
    Private Sub ListViewEx1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListViewEx1.ItemSelectionChanged
        On Error Resume Next
        txtDidascalia.Tag = e.Item.Tag
        Dim txt As String = txtDidascalia.Tag & ".txt"
        txtDidascalia.Text = ""
        If File.Exists(txt) Then
            txtDidascalia.Text = File.ReadAllText(txt)
        End If
        PanelTesto.Visible = True

    End Sub

    ''' <summary>
    ''' Leaving the caption box writes the caption back to its sidecar file, keyed by the Tag set on
    ''' selection.
    ''' </summary>
    Private Sub TextBoxX1_LostFocus(sender As Object, e As EventArgs) Handles txtDidascalia.LostFocus
        SalvaDidascalia()
        PanelTesto.Visible = False
    End Sub

    Private Sub btnScatta_Click(sender As Object, e As EventArgs) Handles btnScatta.Click
        ScattaFoto()
    End Sub

    Private Sub InitForm()

        On Error Resume Next
        btnScatta.Image = My.Resources.Resources.aggiungi_16
        btnElimina.Image = My.Resources.Resources.elimina_16
        ToolStrip1.Renderer = New MyRendererToolbarPiatta
    End Sub

    ''' <summary>
    ''' Must run before the view shows anything. It stores the inputs and enables the sun light
    ''' through Luci(4), then loads the model. DoEvents lets pending window messages run before
    ''' ZoomFit fits the camera.
    ''' </summary>
    Public Sub New_Load(fileSorgente As String, latitutideSessagesimale As Double, nomeFile As String, folderTemp As String, solareTermico As Boolean)
        On Error Resume Next
        cartellaTemp = folderTemp
        Me.solareTermico = solareTermico
        If fileSorgente = "" Then
            Me.fileSorgente = Path.Combine(folderTemp, "modelloIG.bin")
        Else
            Me.fileSorgente = fileSorgente
        End If

        Latitudine_sessagesimale = latitutideSessagesimale
        Me.nomefile = nomeFile
        Luci(4) = True
        Mostra()
        Application.DoEvents()
        ViewPort1.ZoomFit()
        ViewPort1.Invalidate()

    End Sub

    ''' <summary>
    ''' Returns early once ViewPort1 exists, so repeated Mostra calls reuse one control and one
    ''' Viewport.
    ''' </summary>
    Private Sub TRED_CreaControllo()
        On Error Resume Next
        If Not ViewPort1 Is Nothing Then Exit Sub
        ViewPort1 = New devDept.Eyeshot.Model()
        ViewPort1.Unlock("YOUR-EYESHOT-LICENSE-KEY")
        ViewPort1.Dock = System.Windows.Forms.DockStyle.Fill
        ViewPort1.ActionMode = CType(2, devDept.Eyeshot.actionType)
        ViewPort1.Cursor = System.Windows.Forms.Cursors.Default
        ViewPort1.Name = "ViewportLayout1"
        ViewPort1.ProgressBar = ProgressBarL
        ViewPort1.TabIndex = 0
        ViewPort1.Text = "ViewportLayout1"
        ViewPort1.BackColor = Color.White
        ViewPort1.AmbientLight = Color.White

        Dim AntiAliasing As Boolean
        Dim hardwareAcceleration As Boolean
        ' Fills both flags ByRef from the program's 3D options; the antialiasing flag chooses
        ' between the two renderer values below.
        Programma.GetOpzioni3D(AntiAliasing, hardwareAcceleration)

        ViewPort1.Renderer = IIf(AntiAliasing, CType(1, devDept.Eyeshot.rendererType), CType(0, devDept.Eyeshot.rendererType))
        ViewPort1.AskForHardwareAcceleration = hardwareAcceleration
        Me.SplitContainer1.Panel1.Controls.Add(ViewPort1)

        ' The viewport takes the panel size at creation time; Mostra later resizes Viewports(0) to
        ' the model control's size.
        Dim ViewportSize2 As New System.Drawing.Size(SplitContainer1.Panel1.Width, SplitContainer1.Panel1.Height)
        Viewporta = New devDept.Eyeshot.Viewport()
        Viewporta.Size = ViewportSize2
        Viewporta.Location = New System.Drawing.Point(0, 0)
        Viewporta.Background = BackgroundSettings1
        Viewporta.Camera = Camera1
        Viewporta.DisplayMode = devDept.Eyeshot.displayType.Shaded
        Viewporta.ShowLabels = True
        Viewporta.Rotate = RotateSettings1
        Viewporta.Zoom = ZoomSettings1
        Viewporta.Pan = PanSettings1
        Viewporta.OriginSymbol.Visible = False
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
        BackgroundSettings1.StyleMode = CType(0, devDept.Graphics.backgroundStyleType)
    End Sub

    ''' <summary>
    ''' Clears all entities, then reloads from fileSorgente. A missing file leaves the view empty,
    ''' and an extension other than .ifc or .bin returns before any display setup or obstacle
    ''' analysis.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        TRED_CreaControllo()
        ViewPort1.Entities.Clear()
        If File.Exists(fileSorgente) Then
            Select Case Path.GetExtension(fileSorgente).ToLower
                Case ".ifc"
                    ' The IFC reader runs synchronously through DoWork before its entities are
                    ' added to the scene.
                    Dim reader As ReadIFC = New ReadIFC(fileSorgente, 0)
                    CType(reader, WorkUnit).DoWork()
                    CType(reader, ReadFileAsyncWithBlocks).AddToScene(ViewPort1)
                Case ".bin"
                    ViewPort1.OpenFile(fileSorgente)
                    ' This local name hides the nomefile property; it points to orientazione.txt
                    ' in the model's folder.
                    Dim nomefile As String = Path.Combine(Path.GetDirectoryName(fileSorgente), "orientazione.txt")
                    If File.Exists(nomefile) Then
                        Dim fp As StreamReader = My.Computer.FileSystem.OpenTextFileReader(nomefile)
                        ' Val reads the leading number of the first line and gives 0 for
                        ' non-numeric text.
                        AngoloOrientamento = Val(fp.ReadLine)
                        fp.Close()
                        If AngoloOrientamento < 0 Then
                            AngoloOrientamento = (360 + AngoloOrientamento)
                        End If
                        ' Turns the view cube about Z by the negated orientation angle.
                        ViewPort1.ActiveViewport.ViewCubeIcon.InitialRotation = New Quaternion(devDept.Geometry.Vector3D.AxisZ, -AngoloOrientamento)
                    End If
                Case Else
                    Exit Sub
            End Select

            ' Edge, shadow, light and background settings are applied only after a model has
            ' loaded.
            ViewPort1.Shaded.EdgeColorMethod = CType(0, devDept.Eyeshot.edgeColorMethodType)
            ViewPort1.Shaded.EdgeColor = Color.FromArgb(210, 210, 210)
            ViewPort1.Shaded.EdgeThickness = 1
            ViewPort1.Shaded.ShowEdges = True

            ViewPort1.Shaded.ShadowMode = CType(1, devDept.Graphics.shadowType)
            ViewPort1.Shaded.SilhouettesDrawingMode = CType(0, devDept.Eyeshot.silhouettesDrawingType)


            ViewPort1.Rendered.ShadowMode = ViewPort1.Shaded.ShadowMode
            ViewPort1.Rendered.RealisticShadowQuality = CType(0, devDept.Graphics.realisticShadowQualityType)
            ViewPort1.Rendered.PlanarReflections = False
            ViewPort1.Rendered.PlanarReflectionsIntensity = 0.3
            ViewPort1.Rendered.EdgeColorMethod = CType(0, devDept.Eyeshot.edgeColorMethodType)
            ViewPort1.Rendered.EdgeColor = Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
            ViewPort1.Rendered.EdgeThickness = 1
            ViewPort1.Rendered.ShowEdges = True


            ViewPort1.ActiveViewport.AutoHideLabels = True

            ViewPort1.AmbientLight = System.Drawing.Color.Tomato
            ViewPort1.AntiAliasing = True
            ViewPort1.ActiveViewport.DisplayMode = devDept.Eyeshot.displayType.Rendered

            ViewPort1.Light2.Active = True

            ViewPort1.HiddenLines.DashedHiddenLines = True

            ViewPort1.SetView(CType(6, devDept.Eyeshot.viewType))
            ViewPort1.ActiveViewport.Camera.ProjectionMode = devDept.Graphics.projectionType.Orthographic

            ViewPort1.AdjustNearAndFarPlanes()

            ViewPort1.PlanarShadowOpacity = 0.1

            ViewPort1.ActiveViewport.Rotate.RotationMode = CType(1, devDept.Eyeshot.rotationType)
            ViewPort1.ActiveViewport.Rotate.RotationCenter = CType(1, devDept.Eyeshot.rotationCenterType)

            ViewPort1.Viewports(0).Size = ViewPort1.Size
            ViewPort1.Viewports(0).Grid.Visible = False
            ViewPort1.Viewports(0).Grid.AlwaysBehind = False

            ViewPort1.Viewports(0).DisplayMode = ViewPort1.ActiveViewport.DisplayMode
            ViewPort1.ActiveViewport.Background.StyleMode = CType(1, devDept.Graphics.backgroundStyleType)
            ViewPort1.ActiveViewport.Background.BottomColor = Color.White
            ViewPort1.ActiveViewport.Background.TopColor = Color.White


            ' Must run before BoxSize, BoxMin and BoxMax are read below, or the radius and centre
            ' would come from stale bounds.
            ViewPort1.Entities.UpdateBoundingBox()

            p3DRaggio = 0
            p3DRaggio = ViewPort1.Entities.BoxSize.X
            p3DRaggio = Math.Max(ViewPort1.Entities.BoxSize.Y, p3DRaggio)
            p3DRaggio = Math.Max(ViewPort1.Entities.BoxSize.Z, p3DRaggio)
            p3DRaggio *= 1.2

            p3DRaggio_x = (ViewPort1.Entities.BoxMin.X + ViewPort1.Entities.BoxMax.X) / 2
            p3DRaggio_y = (ViewPort1.Entities.BoxMin.Y + ViewPort1.Entities.BoxMax.Y) / 2
            ' If the loaded model has no "sunchart" layer this line fails and is skipped.
            ViewPort1.Layers.Item("sunchart").Visible = mostraSunchart

            ViewPort1.Invalidate()
            ViewPort1.ActiveViewport.OriginSymbol.Visible = False

            ' Runs last because it needs the loaded entities and the AngoloOrientamento read
            ' above.
            Call ricavaOstacoli()
        End If
    End Sub

    ''' <summary>
    ''' Copies the view to the clipboard as a raster, reads it back and saves it as PNG. If
    ''' getNextFile returns an empty string, Save fails, File.Exists("") is False, and no thumbnail
    ''' is added. The clipboard is cleared afterwards.
    ''' </summary>
    Private Sub ScattaFoto()
        On Error Resume Next
        If ViewPort1.Entities Is Nothing OrElse ViewPort1.Entities.Count < 1 Then Exit Sub
        ViewPort1.CopyToClipboardRaster()

        Dim nomefile As String = getNextFile()

        Dim img As System.Drawing.Image = Clipboard.GetImage()
        img.Save(nomefile, System.Drawing.Imaging.ImageFormat.Png)
        img.Dispose()
        Clipboard.Clear()
        If Not File.Exists(nomefile) Then Exit Sub

        Call AggiungiAnteprima(nomefile)


    End Sub

    ''' <summary>
    ''' Returns the first free name from 1 to 100, e.g. with _1 and _2 present it gives
    ''' diagnosi_3d_3.png; a gap left by a deleted file is reused, and an empty string comes back
    ''' when all 100 exist.
    ''' </summary>
    Private Function getNextFile() As String
        On Error Resume Next
        If IsNothing(cartellaTemp) Then Return ""
        Dim nome As String = Path.Combine(cartellaTemp, "diagnosi_3d_{0}.png")
        For n As Integer = 1 To 100
            Dim nomefile As String = String.Format(nome, n.ToString)
            If Not File.Exists(nomefile) Then
                Return nomefile
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds the thumbnails from every diagnosi_3d_*.png in the temp folder and its subfolders.
    ''' Images and items are filled in the same order, so each ImageIndex matches its image. This
    ''' method has no error trap, so failures reach the Load handler.
    ''' </summary>
    Private Sub Anteprima()
        If IsNothing(cartellaTemp) Then Exit Sub
        Dim raggruppamento As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(cartellaTemp, FileIO.SearchOption.SearchAllSubDirectories, "diagnosi_3d_*.png")
        ImageList1.Images.Clear()
        Dim imgs As New List(Of Image)
        Dim lvis As New List(Of System.Windows.Forms.ListViewItem)
        For n As Integer = 0 To raggruppamento.Count - 1
            imgs.Add(Immagini.CaricaImmagine(raggruppamento.Item(n)))
            lvis.Add(New ListViewItem(""))
            lvis.Item(lvis.Count - 1).ImageIndex = imgs.Count - 1
            lvis(lvis.Count - 1).Tag = raggruppamento.Item(n)
        Next
        ImageList1.Images.AddRange(imgs.ToArray)
        ListViewEx1.Items.Clear()
        ListViewEx1.Items.AddRange(lvis.ToArray)
        AggiornaTooltip()
        PanelTesto.Visible = False


    End Sub

    Private Sub AggiungiAnteprima(nome As String)
        On Error Resume Next
        ' The image is added first, so Count - 1 is the index of the image just added.
        ImageList1.Images.Add(Immagini.CaricaImmagine(nome))
        Dim l As System.Windows.Forms.ListViewItem = New ListViewItem("")
        l.ImageIndex = ImageList1.Images.Count - 1
        l.Tag = nome
        ListViewEx1.Items.Add(l)
        l.EnsureVisible()
    End Sub

    ''' <summary>
    ''' An empty Tag means no thumbnail was ever selected. The old caption file is always deleted
    ''' and rewritten only when text is present, so clearing the text removes the caption.
    ''' </summary>
    Private Sub SalvaDidascalia()
        On Error Resume Next
        If txtDidascalia.Tag = "" Then Exit Sub

        Dim filetoDelete As String = txtDidascalia.Tag & ".txt"
        If File.Exists(filetoDelete) Then
            File.Delete(filetoDelete)
        End If
        If txtDidascalia.Text <> "" Then
            File.WriteAllText(filetoDelete, txtDidascalia.Text)
        End If

        AggiornaTooltip()

    End Sub

    ''' <summary>
    ''' Each item's tooltip mirrors its sidecar caption, and an item without one gets an empty
    ''' tooltip.
    ''' </summary>
    Private Sub AggiornaTooltip()
        On Error Resume Next
        Dim txt As String
        For n As Integer = 0 To ListViewEx1.Items.Count - 1
            txt = ListViewEx1.Items.Item(n).Tag & ".txt"
            If File.Exists(txt) Then
                ListViewEx1.Items.Item(n).ToolTipText = File.ReadAllText(txt)
            Else
                ListViewEx1.Items.Item(n).ToolTipText = ""
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds a list holding all current entities plus month paths, hour paths, labels and a
    ''' translucent dome, then replaces the model's entities with it. Previous chart entities must
    ''' already be removed, as ridisegnaSunchart does, or they would be duplicated. Nothing happens
    ''' when p3DRaggio is not positive.
    ''' </summary>
    Private Sub TreD_Disegna_SunChart()
        On Error Resume Next
        Dim l As New List(Of Entity)
        l.AddRange(ViewPort1.Entities)

        If p3DRaggio > 0 Then
            ' Label height is 1/50 of the radius, e.g. 36 gives 0.72.
            Dim raggio As Single = p3DRaggio / 50
            Dim col As Color = Color.Silver
            Dim p As New Vector2D(0, 5)
            Dim carattere As New Font("Arial", 10)
            Dim m1 As Integer
            Dim s As New clSole(Latitudine_sessagesimale)

            For mese As Integer = 1 To 12
                ' One path per month from clSole, rotated by the negated orientation and scaled
                ' and centred on the chart; June and December are drawn thick and coloured, the
                ' other months thin silver.
                Dim elenco As List(Of Point3D) = s.GetSolarPathByMonth(mese, -AngoloOrientamento, p3DRaggio, p3DRaggio_x, p3DRaggio_y)
                Dim spessore As Single
                If mese = 6 Then
                    col = Color.FromArgb(141, 136, 176)
                    spessore = 3
                Else
                    If mese = 12 Then
                        col = Color.FromArgb(245, 148, 17)
                        spessore = 3
                    Else
                        spessore = 1
                        col = Color.Silver
                    End If
                End If

                ' Consecutive points are joined by straight lines; a path with fewer than two
                ' points yields no lines.
                For n As Integer = 0 To elenco.Count - 2
                    Dim info As New Line(elenco(n), elenco(n + 1))
                    info.ColorMethod = CType(0, colorMethodType)
                    info.Color = col
                    info.LineWeight = spessore
                    info.LineWeightMethod = CType(0, colorMethodType)
                    info.LayerName = "sunchart"
                    l.Add(info)

                Next

                m1 = elenco.Count - 1
                ' Dividing gives a Double that VB rounds to even when stored in an Integer: 25
                ' points give 24/2 = 12, and 24 points give 23/2 = 11.5, stored as 12.
                m1 = m1 / 2
                ' The label plane faces along the point's horizontal direction from the origin;
                ' Billboard then keeps the text turned toward the camera.
                Dim v As New Vector3D(elenco.Item(m1).X, elenco.Item(m1).Y, 0)
                v.Normalize()
                Dim piano As New Plane(elenco.Item(m1), v)
                piano.Rotate(Math.PI, v)
                Dim info2 As New Entities.Text(piano, elenco.Item(m1), MonthName(mese, True).ToUpper, raggio)
                info2.Billboard = True
                info2.Alignment = CType(7, devDept.Eyeshot.Entities.Text.alignmentType)
                info2.LayerName = "sunchart"
                info2.Selectable = False
                l.Add(info2)

            Next

            ' The dome has the chart radius and 24 x 24 divisions, is almost transparent and sits
            ' on the box centre at Z = 0. It is cut by the YX plane through its equator.
            Dim sphereV36 As Mesh = Mesh.CreateSphere(p3DRaggio, 24, 24, CType(5, Mesh.natureType))
            sphereV36.ColorMethod = CType(0, colorMethodType)
            sphereV36.Color = Color.FromArgb(20, 240, 240, 240)
            sphereV36.Translate(p3DRaggio_x, p3DRaggio_y, 0)
            sphereV36.Selectable = False
            sphereV36.CutBy(devDept.Geometry.Plane.YX)
            sphereV36.LayerName = "sunchart"
            l.Add(sphereV36)

            col = Color.Silver


            Dim nn As Integer
            For ora As Integer = 5 To 22
                ' Hour lines run from 5 to 22; clSole returns in nn the index of the point that
                ' carries the hour label, and hours with an empty path are skipped.
                Dim elenco As List(Of Point3D) = s.GetSolarPathByHour(ora, -AngoloOrientamento, p3DRaggio, p3DRaggio_x, p3DRaggio_y, nn)
                If elenco.Count = 0 Then
                    Continue For
                End If
                For n As Integer = 0 To elenco.Count - 2
                    Dim info As New Line(elenco(n), elenco(n + 1))
                    info.ColorMethod = CType(0, colorMethodType)
                    info.Color = col
                    info.LayerName = "sunchart"
                    l.Add(info)
                Next

                Dim v As New Vector3D(elenco.Item(nn).X, elenco.Item(nn).Y, 0)
                v.Normalize()
                Dim piano As New Plane(elenco.Item(nn), v)
                piano.Rotate(Math.PI, v)
                Dim info2 As New Entities.Text(piano, elenco.Item(nn), ora.ToString, raggio)
                info2.Billboard = True
                info2.Alignment = CType(7, devDept.Eyeshot.Entities.Text.alignmentType)
                info2.LayerName = "sunchart"
                info2.Selectable = False
                l.Add(info2)

            Next
            ' The list already contains every earlier entity, including markerSole, so clearing
            ' and re-adding keeps the model and lets the marker still be removed later.
            ViewPort1.Entities.Clear()
            ViewPort1.Entities.AddRange(l)

        End If
    End Sub

    ''' <summary>
    ''' Uses the date of the first picker and the time of the second. With Luci(4) off it only
    ''' copies Luci(0..3) onto Light1..4; otherwise it switches to Light5 alone and places it at the
    ''' computed sun position.
    ''' </summary>
    Private Sub DisegnaSole()
        On Error Resume Next
        If ViewPort1 Is Nothing Then Exit Sub
        Dim di As DateTime = DateTimePicker1.Value.Date + DateTimePicker2.Value.TimeOfDay
        ViewPort1.Light5.Active = Luci(4)
        If Not Luci(4) Then
            ViewPort1.Light1.Active = Luci(0)
            ViewPort1.Light2.Active = Luci(1)
            ViewPort1.Light3.Active = Luci(2)
            ViewPort1.Light4.Active = Luci(3)
        Else
            ViewPort1.Light1.Active = False
            ViewPort1.Light2.Active = False
            ViewPort1.Light3.Active = False
            ViewPort1.Light4.Active = False

            ViewPort1.Light5.Position = New Point3D(20, 20, 20)
            ViewPort1.Light5.Type = CType(0, devDept.Graphics.lightType)
            ViewPort1.Light5.Stationary = False
            Dim s As New clSole(Latitudine_sessagesimale)
            ' The day index is Ennesimo_GiornoDellAnno for the month plus the day minus one. Only
            ' the whole hour is used, so minutes are ignored, and the orientation in degrees is
            ' converted to radians before it is added to the azimuth.
            Dim al As Single = s.Alfa(s.Ennesimo_GiornoDellAnno(di.Month) + di.Day - 1, di.Hour)
            al += AngoloOrientamento * Math.PI / 180

            Dim be As Single = s.Beta(s.Ennesimo_GiornoDellAnno(di.Month) + di.Day - 1, di.Hour)
            ' With the sun at or below the horizon the method returns early: Light5 stays on at
            ' its placeholder position, and the previous marker and display are left unchanged.
            If be <= 0 Then
                Exit Sub
            End If

            ' X and Y hold only the signs of the wanted horizontal direction (sin al, -cos al).
            Dim X As Single = Math.Sin(al)
            Dim Y As Single = (-Math.Cos(al))
            Dim Z As Single = p3DRaggio * (Math.Sin(be))
            ' ry = R·cos(be)·|cos(al)| and rx = ry·tan(al), with signs then matched to X and Y.
            ' E.g. R = 36, be = 30°, al = 0 gives Z = 18, ry = -31.2 and rx = 0.
            Dim ry As Single = p3DRaggio * Math.Sqrt((1 - Math.Pow(Math.Sin(be), 2)) / (1 + Math.Pow(Math.Tan(al), 2)))
            Dim rx As Single = (ry * Math.Tan(al))

            If (X > 0 And rx < 0) OrElse (X < 0 And rx > 0) Then
                rx = -rx
            End If

            If (Y > 0 And ry < 0) OrElse (Y < 0 And ry > 0) Then
                ry = -ry
            End If
            ' Near al = 90°, tan(al) grows without bound and the results can be NaN; in that case
            ' nothing is moved.
            If Single.IsNaN(rx) OrElse Single.IsNaN(ry) OrElse Single.IsNaN(Z) Then Exit Sub


            ' The sun offset, before the centre is added, becomes the light direction after
            ' normalising and negating, so the light points from the sun toward the chart centre.
            ViewPort1.Light5.Direction = New Vector3D(rx, ry, Z)
            ViewPort1.Light5.Direction.Normalize()
            ViewPort1.Light5.Direction.Negate()

            rx = rx + p3DRaggio_x
            ry = ry + p3DRaggio_y


            ViewPort1.Light5.Position = New Point3D(rx, ry, Z)
            ViewPort1.Light5.Color = Color.White
            Dim r As Single = p3DRaggio / 50
            ' Yellow marker whose radius is 1/50 of the chart radius, placed at the sun position.
            Dim ju As New Joint(rx, ry, Z, r, 4)
            ju.ColorMethod = CType(0, colorMethodType)
            ju.Color = Color.Yellow
            ' The previous sun marker is removed before the new one is added, so there is only
            ' ever one marker.
            If markerSole IsNot Nothing Then
                ViewPort1.Entities.Remove(markerSole)
            End If
            ViewPort1.Entities.Add(ju)
            markerSole = ju
            ViewPort1.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Sorts the model's solids by Struttura.Tipo into reference panels and generic obstacles, and
    ''' returns without changing ostacoli when there is no panel. The bearing of the matching panel
    ''' comes from its largest face normal. Each obstacle is then sliced at the panel's height and
    ''' turned into one or two Filtro polygons of bearing against elevation, and ostacoliGenerati is
    ''' raised.
    ''' </summary>
    Private Sub ricavaOstacoli()
        On Error Resume Next
        Dim angoloPannello As Double
        If angoloPannello < 0 Then
            angoloPannello = 360 + angoloPannello
        End If
        Dim quotaPannello As Single


        Dim lStrutturePerimetrali As New List(Of Entities.Solid)
        Dim lOstacoli As New List(Of Entities.Solid)
        Dim nomePannello As String = ""
        For Each ent As Entities.Entity In ViewPort1.Entities
            If IsNothing(ent.EntityData) Then Continue For
            If TypeOf ent IsNot Entities.Solid Then Continue For
            If TypeOf ent.EntityData IsNot Struttura Then Continue For
            Dim datiStruttura As Struttura = CType(ent.EntityData, Struttura)

            If Not solareTermico AndAlso datiStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO Then
                lStrutturePerimetrali.Add(CType(ent, Entities.Solid))
            ElseIf solareTermico AndAlso datiStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO Then
                lStrutturePerimetrali.Add(CType(ent, Entities.Solid))
            ElseIf datiStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.POLIGONOGENERICO Then
                lOstacoli.Add(CType(ent, Entities.Solid))
            End If


        Next
        If lStrutturePerimetrali.Count > 0 Then
            ' Only a panel whose GUID is in nomefile sets the centre, height and bearing; if
            ' several match, the last one wins.
            For Each pannello As Entities.Entity In lStrutturePerimetrali
                Dim datiStruttura As Struttura = CType(pannello.EntityData, Struttura)
                If Not nomefile.Contains(datiStruttura.GUID) Then Continue For
                Dim x As Double = (pannello.BoxMax.X + pannello.BoxMin.X) / 2
                Dim y As Double = (pannello.BoxMax.Y + pannello.BoxMin.Y) / 2
                Dim z As Double = (pannello.BoxMax.Z + pannello.BoxMin.Z) / 2
                Me.baricentroPannello = New Point3D(x, y, z)
                quotaPannello = baricentroPannello.Z
                Dim orientamento As Vector3D = ricavaOrientamentoPannello(CType(pannello, Entities.Solid))
                ' Panel bearing = XY angle of the largest face's normal + 90 - orientation, in
                ' degrees.
                angoloPannello = orientamento.AngleInXY * 180 / Math.PI + 90 - AngoloOrientamento
            Next
        Else
            Exit Sub
        End If
        If lOstacoli.Count > 0 Then
            Me.ostacoli = New List(Of clOstacolo)

            For Each o As Entities.Entity In lOstacoli
                Dim datiStruttura As Struttura = CType(o.EntityData, Struttura)
                Dim sol As Entities.Solid = CType(o, Entities.Solid)
                ' Horizontal cutting plane raised to the panel centre's height; obstacles that it
                ' does not cross are skipped.
                Dim p As Plane = CType(Plane.YX.Clone, Plane)
                p.Translate(0, 0, quotaPannello)
                Dim Sections As Entities.ICurve() = sol.Section(p.Equation)
                Dim minimo As Double = Double.MinValue
                Dim massimo As Double = Double.MaxValue
                Dim pMinimo As New Point2D(0, 0)
                Dim pMassimo As New Point2D(0, 0)
                If IsNothing(Sections) OrElse Sections.Length = 0 Then Continue For
                For Each linea As Entities.ICurve In Sections
                    ' Each section curve contributes the bearing of its start point from the panel
                    ' centre, shifted like the panel bearing. minimo ends up holding the largest
                    ' bearing and massimo the smallest, with pMinimo and pMassimo their points.
                    Dim angoloLinea As Object = angolo(New Point2D(baricentroPannello.X, baricentroPannello.Y), New Point2D(linea.StartPoint.X, linea.StartPoint.Y)) + 90 - AngoloOrientamento
                    If angoloLinea > minimo Then
                        minimo = angoloLinea
                        pMinimo = New Point2D(linea.StartPoint.X, linea.StartPoint.Y)
                    End If
                    If angoloLinea < massimo Then
                        massimo = angoloLinea
                        pMassimo = New Point2D(linea.StartPoint.X, linea.StartPoint.Y)
                    End If

                Next
                nomePannello &= (datiStruttura.Codice & " " & minimo & " " & massimo)

                Dim d1 As Double = pMinimo.DistanceTo(New Point2D(baricentroPannello.X, baricentroPannello.Y))
                Dim d2 As Double = pMassimo.DistanceTo(New Point2D(baricentroPannello.X, baricentroPannello.Y))
                ' Elevation is the mean of the angles from the panel to the obstacle top at the
                ' two extreme points: h = 6 with d1 = 6 and d2 = 10.39 gives 45° and 30°, so
                ' 37.5°.
                Dim h As Double = datiStruttura.Altezza - quotaPannello
                Dim tan1 As Double = Math.Atan(h / d1) * 180 / Math.PI
                Dim tan2 As Double = Math.Atan(h / d2) * 180 / Math.PI
                Dim altezza As Object = (tan1 + tan2) / 2

                ' One wrap brings each bearing into 0..360, e.g. -20 becomes 340.
                If massimo < 0 Then
                    massimo = 360 + massimo
                End If
                If massimo > 360 Then
                    massimo = massimo - 360
                End If

                If minimo < 0 Then
                    minimo = 360 + minimo
                End If
                If minimo > 360 Then
                    minimo = minimo - 360
                End If

                Dim angoloPanellaV As Double = angoloPannello + 90
                Dim MinimoPannello1 As Double
                Dim MassimoPannello1 As Double
                Dim MinimoPannello2 As Double
                Dim MassimoPannello2 As Double


                If angoloPanellaV > 360 Then
                    MinimoPannello1 = 0
                    MassimoPannello1 = angoloPanellaV - 360
                    MinimoPannello2 = angoloPannello
                    MassimoPannello2 = 359
                Else
                    MinimoPannello1 = angoloPannello
                    MassimoPannello1 = angoloPanellaV
                    MinimoPannello2 = angoloPannello
                    MassimoPannello2 = angoloPanellaV
                End If

                Dim angoloPanellaT As Double = angoloPannello - 90
                Dim MinimoPannello3 As Double
                Dim MassimoPannello3 As Double
                Dim MinimoPannello4 As Double
                Dim MassimoPannello4 As Double

                If angoloPanellaT < 0 Then
                    MinimoPannello3 = 360 + angoloPanellaT
                    MassimoPannello3 = 359
                    MinimoPannello4 = 0
                    MassimoPannello4 = angoloPannello
                Else
                    MinimoPannello3 = angoloPanellaT
                    MassimoPannello3 = angoloPannello
                    MinimoPannello4 = angoloPanellaT
                    MassimoPannello4 = angoloPannello
                End If


                ' Only the text written to the console and debug log is extended here.
                nomePannello &= " ombra: SI"


                ' When the two bearings are less than 180° apart, they are swapped so that minimo
                ' is the larger.
                If Math.Abs(minimo - massimo) < 180 Then
                    ' evito casini
                    If massimo > minimo Then
                        Dim ang As Double = massimo
                        massimo = minimo
                        minimo = ang
                    End If
                End If

                ' tenda1Presente flags a range with one end above 180 and the other below.
                ' Bearings above 180 are then made negative, e.g. 300 becomes -60, and invertito
                ' records the order before that conversion.
                Dim tenda1Presente As Boolean = minimo > 180 AndAlso massimo < 180
                Dim invertito As Boolean = massimo > minimo
                If minimo > 180 Then
                    minimo = (360 - minimo) * -1
                End If
                If massimo > 180 Then
                    massimo = (360 - massimo) * -1
                End If
                ' A range whose converted ends have opposite signs is split into two polygons at
                ' ±180. E.g. 200 and 150: minimo becomes -160, so the first polygon spans 160..180
                ' and the second -180..-150.
                If tenda1Presente AndAlso ((minimo < 0 AndAlso massimo > 0) OrElse (minimo > 0 AndAlso massimo < 0)) Then
                    If minimo < massimo Then
                        Dim angMas1 As Object = minimo
                        Dim angMin1 As Object = -180
                        angMas1 *= -1
                        angMin1 *= -1
                        ' Both bearings are held within -180..180 before the polygon is built; the
                        ' same clamp is repeated for each polygon below.
                        If angMas1 > 0 AndAlso angMas1 > 180 Then
                            angMas1 = 180
                        End If
                        If angMas1 < 0 AndAlso angMas1 < -180 Then
                            angMas1 = -180
                        End If
                        If angMin1 > 0 AndAlso angMin1 > 180 Then
                            angMin1 = 180
                        End If
                        If angMin1 < 0 AndAlso angMin1 < -180 Then
                            angMin1 = -180
                        End If

                        ' Every polygon is a Filtro at opacity 50 named after the obstacle code,
                        ' with four corners at bearings A and B and elevations -45 and altezza -
                        ' 45.
                        Dim o1 As New clOstacolo()
                        o1.Tipo = clOstacolo.E_TIPO.Filtro
                        o1.Opacità = 50
                        o1.Descrizione = datiStruttura.Codice
                        If o1.Spessore <= 0 Then o1.Spessore = 1
                        If o1.Tipo = clOstacolo.E_TIPO.Filtro Then
                            o1.Poligono.clear()
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, -45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, -45))
                        End If


                        Me.ostacoli.Add(o1)

                        angMas1 = 180
                        angMin1 = massimo
                        angMas1 *= -1
                        angMin1 *= -1
                        If angMas1 > 0 AndAlso angMas1 > 180 Then
                            angMas1 = 180
                        End If
                        If angMas1 < 0 AndAlso angMas1 < -180 Then
                            angMas1 = -180
                        End If
                        If angMin1 > 0 AndAlso angMin1 > 180 Then
                            angMin1 = 180
                        End If
                        If angMin1 < 0 AndAlso angMin1 < -180 Then
                            angMin1 = -180
                        End If

                        o1 = New clOstacolo
                        o1.Tipo = clOstacolo.E_TIPO.Filtro
                        o1.Opacità = 50
                        o1.Descrizione = datiStruttura.Codice
                        If o1.Spessore <= 0 Then o1.Spessore = 1
                        If o1.Tipo = clOstacolo.E_TIPO.Filtro Then
                            o1.Poligono.clear()
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, -45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, -45))
                        End If

                        Me.ostacoli.Add(o1)

                    Else
                        ' Here minimo is not below massimo: the first polygon spans minimo - 180
                        ' to -180, the second 180 to -massimo.
                        Dim angMas1 As Object = 180 - minimo
                        Dim angMin1 As Object = 180
                        angMas1 *= -1
                        angMin1 *= -1
                        If angMas1 > 0 AndAlso angMas1 > 180 Then
                            angMas1 = 180
                        End If
                        If angMas1 < 0 AndAlso angMas1 < -180 Then
                            angMas1 = -180
                        End If
                        If angMin1 > 0 AndAlso angMin1 > 180 Then
                            angMin1 = 180
                        End If
                        If angMin1 < 0 AndAlso angMin1 < -180 Then
                            angMin1 = -180
                        End If

                        Dim o1 As New clOstacolo()
                        o1.Tipo = clOstacolo.E_TIPO.Filtro
                        o1.Opacità = 50
                        o1.Descrizione = datiStruttura.Codice
                        If o1.Spessore <= 0 Then o1.Spessore = 1
                        If o1.Tipo = clOstacolo.E_TIPO.Filtro Then
                            o1.Poligono.clear()
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, -45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, -45))
                        End If
                        Me.ostacoli.Add(o1)

                        angMas1 = -180
                        angMin1 = massimo
                        angMas1 *= -1
                        angMin1 *= -1
                        If angMas1 > 0 AndAlso angMas1 > 180 Then
                            angMas1 = 180
                        End If
                        If angMas1 < 0 AndAlso angMas1 < -180 Then
                            angMas1 = -180
                        End If
                        If angMin1 > 0 AndAlso angMin1 > 180 Then
                            angMin1 = 180
                        End If
                        If angMin1 < 0 AndAlso angMin1 < -180 Then
                            angMin1 = -180
                        End If

                        o1 = New clOstacolo
                        o1.Tipo = clOstacolo.E_TIPO.Filtro
                        o1.Opacità = 50
                        o1.Descrizione = datiStruttura.Codice
                        If o1.Spessore <= 0 Then o1.Spessore = 1
                        If o1.Tipo = clOstacolo.E_TIPO.Filtro Then
                            o1.Poligono.clear()
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, -45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMas1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, altezza - 45))
                            o1.Poligono.Add(New Archivi.Geometria.Punto(angMin1, -45))
                        End If
                        Me.ostacoli.Add(o1)
                    End If

                Else
                    ' A single polygon with negated bearings, e.g. minimo 100 and massimo 60
                    ' become -100 and -60, swapped back when invertito was set.
                    minimo *= -1
                    massimo *= -1
                    If invertito Then
                        Dim cambio As Object = minimo
                        minimo = massimo
                        massimo = cambio
                    End If
                    Dim o1 As New clOstacolo()
                    o1.Tipo = clOstacolo.E_TIPO.Filtro
                    o1.Opacità = 50
                    o1.Descrizione = datiStruttura.Codice
                    If o1.Spessore <= 0 Then o1.Spessore = 1
                    If o1.Tipo = clOstacolo.E_TIPO.Filtro Then
                        o1.Poligono.clear()
                        o1.Poligono.Add(New Archivi.Geometria.Punto(minimo, -45))
                        o1.Poligono.Add(New Archivi.Geometria.Punto(minimo, altezza - 45))
                        o1.Poligono.Add(New Archivi.Geometria.Punto(massimo, altezza - 45))
                        o1.Poligono.Add(New Archivi.Geometria.Punto(massimo, -45))
                    End If
                    Me.ostacoli.Add(o1)
                End If


                nomePannello &= vbCrLf

            Next
            ' The collected codes and bearing extremes go to both the console and the debug
            ' output.
            Console.WriteLine(nomePannello)
            Debug.WriteLine(nomePannello)
            RaiseEvent ostacoliGenerati()
        End If


    End Sub

    ''' <summary>
    ''' Bearing in degrees of p2 as seen from p1, taken from Vector2D.Angle.
    ''' </summary>
    Private Function angolo(p1 As Point2D, p2 As Point2D) As Double
        Dim v As New Vector2D(p1, p2)
        Return v.Angle * 180 / Math.PI
    End Function

    ''' <summary>
    ''' Works on a clone so that Regen does not alter the displayed solid. It measures the area of
    ''' each polygon mesh of the face and returns the first normal of the largest one, or Nothing
    ''' when the solid is not an IFace.
    ''' </summary>
    Private Shared Function ricavaOrientamentoPannello(ByVal z As Entities.Solid) As devDept.Geometry.Vector3D
        On Error Resume Next

        z = z.Clone
        Dim maxArea As Double = Double.MinValue, surfNormAreaMax As devDept.Geometry.Vector3D = Nothing

        Dim ap As New devDept.Geometry.AreaProperties
        If TypeOf z Is Entities.IFace Then
            z.Regen(0.0001)
            With CType(z, Entities.IFace)
                Dim tmpArea As Double = 0
                For Each maglia As Entities.Mesh In .GetPolygonMeshes
                    Dim trianTmp As devDept.Geometry.IndexTriangle() = maglia.Triangles
                    Dim vertTmp As devDept.Geometry.Point3D() = maglia.Vertices
                    ap = New devDept.Geometry.AreaProperties
                    ap.Add(vertTmp, trianTmp)
                    tmpArea = ap.Area

                    If tmpArea > maxArea Then
                        maxArea = tmpArea
                        maglia.UpdateNormals()
                        surfNormAreaMax = maglia.Normals(0)
                    End If
                Next
            End With
        End If
        Return surfNormAreaMax
    End Function

    ''' <summary>
    ''' Unchecking restores the four standard lights and turns off the sun light, but the last sun
    ''' marker stays in the model.
    ''' </summary>
    Private Sub chkSole_CheckedChanged(sender As Object, e As EventArgs) Handles chkSole.CheckedChanged
        If sender.Checked Then
            DisegnaSole()
        Else
            ViewPort1.Light1.Active = True
            ViewPort1.Light2.Active = True
            ViewPort1.Light3.Active = True
            ViewPort1.Light4.Active = True
            ViewPort1.Light5.Active = False
            ViewPort1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Shared by both pickers. With the sun box unchecked it only re-enables Light1..4 and leaves
    ''' Light5 as it is.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged, DateTimePicker1.ValueChanged
        If chkSole.Checked Then
            DisegnaSole()
        Else
            ViewPort1.Light1.Active = True
            ViewPort1.Light2.Active = True
            ViewPort1.Light3.Active = True
            ViewPort1.Light4.Active = True
        End If
    End Sub

    ''' <summary>
    ''' Chart entities are collected first and removed in a second loop, so the collection is not
    ''' changed while it is indexed. The chart is then rebuilt with the current radius.
    ''' </summary>
    Private Sub ridisegnaSunchart()
        If ViewPort1.Entities.Count > 0 Then
            Dim elenco As New EntityList
            For n As Integer = 0 To ViewPort1.Entities.Count - 1
                If ViewPort1.Entities.Item(n).LayerName = "sunchart" Then
                    elenco.Add(ViewPort1.Entities(n))
                End If

            Next
            For n2 As Integer = 0 To elenco.Count - 1
                ViewPort1.Entities.Remove(elenco(n2))
            Next
            TreD_Disegna_SunChart()


        End If
    End Sub

End Class
End Namespace
