Imports System.ComponentModel
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDisegno))
        Dim DisplayModeSettingsRendered1 As devDept.Eyeshot.DisplayModeSettingsRendered = New devDept.Eyeshot.DisplayModeSettingsRendered(True, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 1.0!, 2.0!, devDept.Eyeshot.silhouettesDrawingType.Always, False, devDept.Graphics.shadowType.None, Nothing, True, False, 0.3!, devDept.Graphics.realisticShadowQualityType.High)
        Dim BackgroundSettings3 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.CubicGradient, System.Drawing.Color.White, System.Drawing.Color.White, System.Drawing.Color.White, 0.75R, Nothing, devDept.Graphics.colorThemeType.Auto, 0.3R)
        Dim Camera3 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(2.000000000000135R, 604.5833333333333R, 55.16666666666686R), 2.5833333333333335R, New devDept.Geometry.Quaternion(0.49999999999999994R, 0.49999999999999994R, 0.49999999999999994R, 0.49999999999999994R), devDept.Graphics.projectionType.Perspective, 50.0R, 1.8999719875862322R, False, 0.001R)
        Dim HomeToolBarButton3 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim MagnifyingGlassToolBarButton3 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton3 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton3 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton3 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim RotateToolBarButton3 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, False, True)
        Dim ZoomFitToolBarButton3 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar3 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.HorizontalTopRight, True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton3, MagnifyingGlassToolBarButton3, ZoomWindowToolBarButton3, ZoomToolBarButton3, PanToolBarButton3, RotateToolBarButton3, ZoomFitToolBarButton3})
        Dim WorkingPlane3 As New devDept.Eyeshot.Grid(New devDept.Geometry.Point2D(-50.0R, -50.0R), New devDept.Geometry.Point2D(100.0R, 100.0R), 10.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0R, 0R, 0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)), False, True, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.White, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim OriginSymbol3 As New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
        Dim RotateSettings3 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.CursorLocation, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings3 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.AtCursorLocation, False, 1.0R, System.Drawing.Color.DeepSkyBlue, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, False, 10, True)
        Dim PanSettings3 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings3 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim coordSysIcon1 As New devDept.Eyeshot.CoordinateSystemIcon(New System.Drawing.Font("Tahoma", 8.25!), System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, Nothing, False)
        Dim ViewCubeIcon3 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, False, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, Nothing, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, New devDept.Geometry.Quaternion(0R, 0R, 0R, 1R))
        Dim SavedViewsManager3 As New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport4 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(834, 706), BackgroundSettings3, Camera3, New devDept.Eyeshot.ToolBar() {ToolBar3}, New devDept.Eyeshot.Legend() {}, devDept.Eyeshot.displayType.Shaded, True, False, False, False, New devDept.Eyeshot.Grid() {WorkingPlane3}, New devDept.Eyeshot.OriginSymbol() {OriginSymbol3}, False, RotateSettings3, ZoomSettings3, PanSettings3, NavigationSettings3, coordSysIcon1, ViewCubeIcon3, SavedViewsManager3, devDept.Eyeshot.viewType.Left)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ViewportLayout1 = New ctrModellatore()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RipetiUltimoComandoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClicDestro_Copia = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClicDestro_Incolla = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CambiaMaterialeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClicDestro_Elimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToCentroidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClicDestro_Stampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClicDestro_Calcola = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiungiPoligonoDiMaterialeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiCondizioneAlContornoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiInfittimentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiCalloutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiCommentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MisuraLaDistanzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MisuraLaTrasmittanzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnisciStratiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TagliaSratiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TagliaStratiLungoUnSegmentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblPosMouse = New System.Windows.Forms.Label()
        Me.txtTextInput = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBarRight = New Syncfusion.Windows.Forms.Tools.GroupBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAggiorna = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.CtrElencoStrutture1 = New TERMOLOG.Archivi.ctrElencoStrutture()
        Me.PanelLayers = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.btn_Vis = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lock = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sel = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblPonteTermico = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_Disegno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_Disegno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_Disegno = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblMateriali = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_Mat = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_Mat = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_Mat = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblInfittimenti = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_Inf = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_Inf = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_Inf = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblCondizioniAlContorno = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_CC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_CC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_CC = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblSegmentiDiCalcolo = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_SegCalc = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_SegCalc = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_SegCalc = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblQuote = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_quote = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_quote = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_quote = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblLineeRif = New DevComponents.DotNetBar.LabelItem()
        Me.btnVisibile_Rif = New DevComponents.DotNetBar.ButtonItem()
        Me.btnLock_rif = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSel_Rif = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelColori = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ColorCombControl1 = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.DxfViewer1 = New TERMOLOG.DXF_Viewer.DXFViewer()
        Me.CtrElencoMateriali1 = New TERMOLOG.Archivi.ctrElencoMateriali()
        Me.GroupBarItem6 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem1 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem2 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem3 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem4 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem5 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.GroupBarItem7 = New Syncfusion.Windows.Forms.Tools.GroupBarItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.GroupBarRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBarRight.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelColori.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ViewportLayout1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtTextInput)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBarRight)
        '
        'ViewportLayout1
        '
        Me.ViewportLayout1.AllowDrop = True
        Me.ViewportLayout1.AmbientLight = System.Drawing.Color.White
        Me.ViewportLayout1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ViewportLayout1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ViewportLayout1, "ViewportLayout1")
        Me.ViewportLayout1.Name = "ViewportLayout1"
        Me.ViewportLayout1.Unlock("EYESHOT-LICENSE-KEY")
        Me.ViewportLayout1.Rendered = DisplayModeSettingsRendered1
        Me.ViewportLayout1.Viewports.Add(Viewport4)
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RipetiUltimoComandoToolStripMenuItem, Me.ToolStripMenuItem4, Me.btnClicDestro_Copia, Me.btnClicDestro_Incolla, Me.ToolStripSeparator1, Me.CambiaMaterialeToolStripMenuItem, Me.btnClicDestro_Elimina, Me.MoveToCentroidToolStripMenuItem, Me.ToolStripSeparator2, Me.btnClicDestro_Stampa, Me.btnClicDestro_Calcola, Me.ToolStripMenuItem1, Me.AggiungiPoligonoDiMaterialeToolStripMenuItem, Me.AggiungiCondizioneAlContornoToolStripMenuItem, Me.AggiungiInfittimentoToolStripMenuItem, Me.AggiungiCalloutToolStripMenuItem, Me.AggiungiCommentoToolStripMenuItem, Me.ToolStripMenuItem2, Me.MisuraLaDistanzaToolStripMenuItem, Me.MisuraLaTrasmittanzaToolStripMenuItem, Me.ToolStripMenuItem3, Me.UnisciStratiToolStripMenuItem, Me.TagliaSratiToolStripMenuItem, Me.TagliaStratiLungoUnSegmentoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'RipetiUltimoComandoToolStripMenuItem
        '
        Me.RipetiUltimoComandoToolStripMenuItem.Name = "RipetiUltimoComandoToolStripMenuItem"
        resources.ApplyResources(Me.RipetiUltimoComandoToolStripMenuItem, "RipetiUltimoComandoToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'btnClicDestro_Copia
        '
        Me.btnClicDestro_Copia.Name = "btnClicDestro_Copia"
        resources.ApplyResources(Me.btnClicDestro_Copia, "btnClicDestro_Copia")
        '
        'btnClicDestro_Incolla
        '
        Me.btnClicDestro_Incolla.Name = "btnClicDestro_Incolla"
        resources.ApplyResources(Me.btnClicDestro_Incolla, "btnClicDestro_Incolla")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'CambiaMaterialeToolStripMenuItem
        '
        Me.CambiaMaterialeToolStripMenuItem.Name = "CambiaMaterialeToolStripMenuItem"
        resources.ApplyResources(Me.CambiaMaterialeToolStripMenuItem, "CambiaMaterialeToolStripMenuItem")
        '
        'btnClicDestro_Elimina
        '
        Me.btnClicDestro_Elimina.Name = "btnClicDestro_Elimina"
        resources.ApplyResources(Me.btnClicDestro_Elimina, "btnClicDestro_Elimina")
        '
        'MoveToCentroidToolStripMenuItem
        '
        Me.MoveToCentroidToolStripMenuItem.Name = "MoveToCentroidToolStripMenuItem"
        resources.ApplyResources(Me.MoveToCentroidToolStripMenuItem, "MoveToCentroidToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnClicDestro_Stampa
        '
        Me.btnClicDestro_Stampa.Name = "btnClicDestro_Stampa"
        resources.ApplyResources(Me.btnClicDestro_Stampa, "btnClicDestro_Stampa")
        '
        'btnClicDestro_Calcola
        '
        Me.btnClicDestro_Calcola.Name = "btnClicDestro_Calcola"
        resources.ApplyResources(Me.btnClicDestro_Calcola, "btnClicDestro_Calcola")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AggiungiPoligonoDiMaterialeToolStripMenuItem
        '
        Me.AggiungiPoligonoDiMaterialeToolStripMenuItem.Name = "AggiungiPoligonoDiMaterialeToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiPoligonoDiMaterialeToolStripMenuItem, "AggiungiPoligonoDiMaterialeToolStripMenuItem")
        '
        'AggiungiCondizioneAlContornoToolStripMenuItem
        '
        Me.AggiungiCondizioneAlContornoToolStripMenuItem.Name = "AggiungiCondizioneAlContornoToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiCondizioneAlContornoToolStripMenuItem, "AggiungiCondizioneAlContornoToolStripMenuItem")
        '
        'AggiungiInfittimentoToolStripMenuItem
        '
        Me.AggiungiInfittimentoToolStripMenuItem.Name = "AggiungiInfittimentoToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiInfittimentoToolStripMenuItem, "AggiungiInfittimentoToolStripMenuItem")
        '
        'AggiungiCalloutToolStripMenuItem
        '
        Me.AggiungiCalloutToolStripMenuItem.Name = "AggiungiCalloutToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiCalloutToolStripMenuItem, "AggiungiCalloutToolStripMenuItem")
        '
        'AggiungiCommentoToolStripMenuItem
        '
        Me.AggiungiCommentoToolStripMenuItem.Name = "AggiungiCommentoToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiCommentoToolStripMenuItem, "AggiungiCommentoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'MisuraLaDistanzaToolStripMenuItem
        '
        Me.MisuraLaDistanzaToolStripMenuItem.Name = "MisuraLaDistanzaToolStripMenuItem"
        resources.ApplyResources(Me.MisuraLaDistanzaToolStripMenuItem, "MisuraLaDistanzaToolStripMenuItem")
        '
        'MisuraLaTrasmittanzaToolStripMenuItem
        '
        Me.MisuraLaTrasmittanzaToolStripMenuItem.Name = "MisuraLaTrasmittanzaToolStripMenuItem"
        resources.ApplyResources(Me.MisuraLaTrasmittanzaToolStripMenuItem, "MisuraLaTrasmittanzaToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'UnisciStratiToolStripMenuItem
        '
        Me.UnisciStratiToolStripMenuItem.Name = "UnisciStratiToolStripMenuItem"
        resources.ApplyResources(Me.UnisciStratiToolStripMenuItem, "UnisciStratiToolStripMenuItem")
        '
        'TagliaSratiToolStripMenuItem
        '
        Me.TagliaSratiToolStripMenuItem.Name = "TagliaSratiToolStripMenuItem"
        resources.ApplyResources(Me.TagliaSratiToolStripMenuItem, "TagliaSratiToolStripMenuItem")
        '
        'TagliaStratiLungoUnSegmentoToolStripMenuItem
        '
        Me.TagliaStratiLungoUnSegmentoToolStripMenuItem.Name = "TagliaStratiLungoUnSegmentoToolStripMenuItem"
        resources.ApplyResources(Me.TagliaStratiLungoUnSegmentoToolStripMenuItem, "TagliaStratiLungoUnSegmentoToolStripMenuItem")
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.lblPosMouse)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'lblPosMouse
        '
        resources.ApplyResources(Me.lblPosMouse, "lblPosMouse")
        Me.lblPosMouse.Name = "lblPosMouse"
        '
        'txtTextInput
        '
        resources.ApplyResources(Me.txtTextInput, "txtTextInput")
        Me.txtTextInput.Name = "txtTextInput"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'GroupBarRight
        '
        Me.GroupBarRight.AllowDrop = True
        Me.GroupBarRight.AnimatedSelection = False
        Me.GroupBarRight.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBarRight.BeforeTouchSize = New System.Drawing.Size(351, 736)
        Me.GroupBarRight.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.GroupBarRight.CollapseImage = CType(resources.GetObject("GroupBarRight.CollapseImage"), System.Drawing.Image)
        Me.GroupBarRight.Controls.Add(Me.Panel2)
        Me.GroupBarRight.Controls.Add(Me.CtrElencoStrutture1)
        Me.GroupBarRight.Controls.Add(Me.PanelLayers)
        Me.GroupBarRight.Controls.Add(Me.PanelColori)
        Me.GroupBarRight.Controls.Add(Me.PropertyGrid1)
        Me.GroupBarRight.Controls.Add(Me.DxfViewer1)
        Me.GroupBarRight.Controls.Add(Me.CtrElencoMateriali1)
        resources.ApplyResources(Me.GroupBarRight, "GroupBarRight")
        Me.GroupBarRight.ExpandButtonToolTip = Nothing
        Me.GroupBarRight.ExpandImage = CType(resources.GetObject("GroupBarRight.ExpandImage"), System.Drawing.Image)
        Me.GroupBarRight.ForeColor = System.Drawing.Color.Black
        Me.GroupBarRight.GroupBarDropDownToolTip = Nothing
        Me.GroupBarRight.GroupBarItems.AddRange(New Syncfusion.Windows.Forms.Tools.GroupBarItem() {Me.GroupBarItem6, Me.GroupBarItem1, Me.GroupBarItem2, Me.GroupBarItem3, Me.GroupBarItem4, Me.GroupBarItem5, Me.GroupBarItem7})
        Me.GroupBarRight.IndexOnVisibleItems = True
        Me.GroupBarRight.MinimizeButtonToolTip = Nothing
        Me.GroupBarRight.Name = "GroupBarRight"
        Me.GroupBarRight.NavigationPaneTooltip = Nothing
        Me.GroupBarRight.PopupClientSize = New System.Drawing.Size(0, 0)
        Me.GroupBarRight.SelectedItem = 0
        Me.GroupBarRight.SmartSizeBox = False
        Me.GroupBarRight.Splittercolor = System.Drawing.SystemColors.ControlDark
        Me.GroupBarRight.ThemeName = "Metro"
        Me.GroupBarRight.ThemesEnabled = True
        Me.GroupBarRight.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.AdvTree1)
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 225
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.CellsBackColor = System.Drawing.Color.WhiteSmoke
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 100
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAggiorna, Me.ToolStripSeparator3, Me.btnModifica, Me.btnElimina})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnAggiorna
        '
        Me.btnAggiorna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnAggiorna, "btnAggiorna")
        Me.btnAggiorna.Name = "btnAggiorna"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'btnModifica
        '
        Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        Me.btnModifica.Name = "btnModifica"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'CtrElencoStrutture1
        '
        Me.CtrElencoStrutture1.CosaMostro = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.QUALSIASI
        Me.CtrElencoStrutture1.IDMateriale = 0
        resources.ApplyResources(Me.CtrElencoStrutture1, "CtrElencoStrutture1")
        Me.CtrElencoStrutture1.Name = "CtrElencoStrutture1"
        Me.CtrElencoStrutture1.nomeDB = Nothing
        Me.CtrElencoStrutture1.Ordine = TERMOLOG.Archivi.ctrElencoStrutture.E_ORDINE.Tipologia
        '
        'PanelLayers
        '
        Me.PanelLayers.BackgroundStyle.Class = "ItemPanel"
        Me.PanelLayers.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelLayers.ContainerControlProcessDialogKey = True
        Me.PanelLayers.DragDropSupport = True
        Me.PanelLayers.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer5, Me.ItemContainer1, Me.ItemContainer2, Me.ItemContainer3, Me.ItemContainer4, Me.ItemContainer6, Me.ItemContainer7, Me.ItemContainer8})
        Me.PanelLayers.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.PanelLayers.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.PanelLayers, "PanelLayers")
        Me.PanelLayers.Name = "PanelLayers"
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer5.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.ItemContainer5.BackgroundStyle.BorderBottomWidth = 1
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.btn_Vis, Me.btn_Lock, Me.btn_Sel})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        Me.LabelItem1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelItem1.Width = 255
        '
        'btn_Vis
        '
        Me.btn_Vis.Image = CType(resources.GetObject("btn_Vis.Image"), System.Drawing.Image)
        Me.btn_Vis.Name = "btn_Vis"
        resources.ApplyResources(Me.btn_Vis, "btn_Vis")
        '
        'btn_Lock
        '
        Me.btn_Lock.Image = CType(resources.GetObject("btn_Lock.Image"), System.Drawing.Image)
        Me.btn_Lock.Name = "btn_Lock"
        resources.ApplyResources(Me.btn_Lock, "btn_Lock")
        '
        'btn_Sel
        '
        Me.btn_Sel.Image = CType(resources.GetObject("btn_Sel.Image"), System.Drawing.Image)
        Me.btn_Sel.Name = "btn_Sel"
        resources.ApplyResources(Me.btn_Sel, "btn_Sel")
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblPonteTermico, Me.btnVisibile_Disegno, Me.btnLock_Disegno, Me.btnSel_Disegno})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblPonteTermico
        '
        Me.lblPonteTermico.Name = "lblPonteTermico"
        resources.ApplyResources(Me.lblPonteTermico, "lblPonteTermico")
        Me.lblPonteTermico.Width = 255
        '
        'btnVisibile_Disegno
        '
        Me.btnVisibile_Disegno.AutoCheckOnClick = True
        Me.btnVisibile_Disegno.Checked = True
        Me.btnVisibile_Disegno.Image = CType(resources.GetObject("btnVisibile_Disegno.Image"), System.Drawing.Image)
        Me.btnVisibile_Disegno.Name = "btnVisibile_Disegno"
        resources.ApplyResources(Me.btnVisibile_Disegno, "btnVisibile_Disegno")
        '
        'btnLock_Disegno
        '
        Me.btnLock_Disegno.AutoCheckOnClick = True
        Me.btnLock_Disegno.Image = CType(resources.GetObject("btnLock_Disegno.Image"), System.Drawing.Image)
        Me.btnLock_Disegno.Name = "btnLock_Disegno"
        resources.ApplyResources(Me.btnLock_Disegno, "btnLock_Disegno")
        '
        'btnSel_Disegno
        '
        Me.btnSel_Disegno.Image = CType(resources.GetObject("btnSel_Disegno.Image"), System.Drawing.Image)
        Me.btnSel_Disegno.Name = "btnSel_Disegno"
        resources.ApplyResources(Me.btnSel_Disegno, "btnSel_Disegno")
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblMateriali, Me.btnVisibile_Mat, Me.btnLock_Mat, Me.btnSel_Mat})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblMateriali
        '
        Me.lblMateriali.Name = "lblMateriali"
        resources.ApplyResources(Me.lblMateriali, "lblMateriali")
        Me.lblMateriali.Width = 255
        '
        'btnVisibile_Mat
        '
        Me.btnVisibile_Mat.AutoCheckOnClick = True
        Me.btnVisibile_Mat.Checked = True
        Me.btnVisibile_Mat.Name = "btnVisibile_Mat"
        resources.ApplyResources(Me.btnVisibile_Mat, "btnVisibile_Mat")
        '
        'btnLock_Mat
        '
        Me.btnLock_Mat.AutoCheckOnClick = True
        Me.btnLock_Mat.Name = "btnLock_Mat"
        resources.ApplyResources(Me.btnLock_Mat, "btnLock_Mat")
        '
        'btnSel_Mat
        '
        Me.btnSel_Mat.Name = "btnSel_Mat"
        resources.ApplyResources(Me.btnSel_Mat, "btnSel_Mat")
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblInfittimenti, Me.btnVisibile_Inf, Me.btnLock_Inf, Me.btnSel_Inf})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblInfittimenti
        '
        Me.lblInfittimenti.Name = "lblInfittimenti"
        resources.ApplyResources(Me.lblInfittimenti, "lblInfittimenti")
        Me.lblInfittimenti.Width = 255
        '
        'btnVisibile_Inf
        '
        Me.btnVisibile_Inf.AutoCheckOnClick = True
        Me.btnVisibile_Inf.Checked = True
        Me.btnVisibile_Inf.Name = "btnVisibile_Inf"
        resources.ApplyResources(Me.btnVisibile_Inf, "btnVisibile_Inf")
        '
        'btnLock_Inf
        '
        Me.btnLock_Inf.AutoCheckOnClick = True
        Me.btnLock_Inf.Name = "btnLock_Inf"
        resources.ApplyResources(Me.btnLock_Inf, "btnLock_Inf")
        '
        'btnSel_Inf
        '
        Me.btnSel_Inf.Name = "btnSel_Inf"
        resources.ApplyResources(Me.btnSel_Inf, "btnSel_Inf")
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblCondizioniAlContorno, Me.btnVisibile_CC, Me.btnLock_CC, Me.btnSel_CC})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblCondizioniAlContorno
        '
        Me.lblCondizioniAlContorno.Name = "lblCondizioniAlContorno"
        resources.ApplyResources(Me.lblCondizioniAlContorno, "lblCondizioniAlContorno")
        Me.lblCondizioniAlContorno.Width = 255
        '
        'btnVisibile_CC
        '
        Me.btnVisibile_CC.AutoCheckOnClick = True
        Me.btnVisibile_CC.Checked = True
        Me.btnVisibile_CC.Name = "btnVisibile_CC"
        resources.ApplyResources(Me.btnVisibile_CC, "btnVisibile_CC")
        '
        'btnLock_CC
        '
        Me.btnLock_CC.AutoCheckOnClick = True
        Me.btnLock_CC.Name = "btnLock_CC"
        resources.ApplyResources(Me.btnLock_CC, "btnLock_CC")
        '
        'btnSel_CC
        '
        Me.btnSel_CC.Name = "btnSel_CC"
        resources.ApplyResources(Me.btnSel_CC, "btnSel_CC")
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblSegmentiDiCalcolo, Me.btnVisibile_SegCalc, Me.btnLock_SegCalc, Me.btnSel_SegCalc})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblSegmentiDiCalcolo
        '
        Me.lblSegmentiDiCalcolo.Name = "lblSegmentiDiCalcolo"
        resources.ApplyResources(Me.lblSegmentiDiCalcolo, "lblSegmentiDiCalcolo")
        Me.lblSegmentiDiCalcolo.Width = 255
        '
        'btnVisibile_SegCalc
        '
        Me.btnVisibile_SegCalc.AutoCheckOnClick = True
        Me.btnVisibile_SegCalc.Name = "btnVisibile_SegCalc"
        resources.ApplyResources(Me.btnVisibile_SegCalc, "btnVisibile_SegCalc")
        '
        'btnLock_SegCalc
        '
        Me.btnLock_SegCalc.AutoCheckOnClick = True
        Me.btnLock_SegCalc.Name = "btnLock_SegCalc"
        resources.ApplyResources(Me.btnLock_SegCalc, "btnLock_SegCalc")
        '
        'btnSel_SegCalc
        '
        Me.btnSel_SegCalc.Name = "btnSel_SegCalc"
        resources.ApplyResources(Me.btnSel_SegCalc, "btnSel_SegCalc")
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblQuote, Me.btnVisibile_quote, Me.btnLock_quote, Me.btnSel_quote})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblQuote
        '
        Me.lblQuote.Name = "lblQuote"
        resources.ApplyResources(Me.lblQuote, "lblQuote")
        Me.lblQuote.Width = 255
        '
        'btnVisibile_quote
        '
        Me.btnVisibile_quote.AutoCheckOnClick = True
        Me.btnVisibile_quote.Checked = True
        Me.btnVisibile_quote.Name = "btnVisibile_quote"
        resources.ApplyResources(Me.btnVisibile_quote, "btnVisibile_quote")
        '
        'btnLock_quote
        '
        Me.btnLock_quote.AutoCheckOnClick = True
        Me.btnLock_quote.Name = "btnLock_quote"
        resources.ApplyResources(Me.btnLock_quote, "btnLock_quote")
        '
        'btnSel_quote
        '
        Me.btnSel_quote.Name = "btnSel_quote"
        resources.ApplyResources(Me.btnSel_quote, "btnSel_quote")
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblLineeRif, Me.btnVisibile_Rif, Me.btnLock_rif, Me.btnSel_Rif})
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblLineeRif
        '
        Me.lblLineeRif.Name = "lblLineeRif"
        resources.ApplyResources(Me.lblLineeRif, "lblLineeRif")
        Me.lblLineeRif.Width = 255
        '
        'btnVisibile_Rif
        '
        Me.btnVisibile_Rif.AutoCheckOnClick = True
        Me.btnVisibile_Rif.Checked = True
        Me.btnVisibile_Rif.Name = "btnVisibile_Rif"
        resources.ApplyResources(Me.btnVisibile_Rif, "btnVisibile_Rif")
        '
        'btnLock_rif
        '
        Me.btnLock_rif.AutoCheckOnClick = True
        Me.btnLock_rif.Name = "btnLock_rif"
        resources.ApplyResources(Me.btnLock_rif, "btnLock_rif")
        '
        'btnSel_Rif
        '
        Me.btnSel_Rif.Name = "btnSel_Rif"
        resources.ApplyResources(Me.btnSel_Rif, "btnSel_Rif")
        '
        'PanelColori
        '
        resources.ApplyResources(Me.PanelColori, "PanelColori")
        Me.PanelColori.BackColor = System.Drawing.Color.White
        Me.PanelColori.Controls.Add(Me.Panel3)
        Me.PanelColori.Controls.Add(Me.Label1)
        Me.PanelColori.Controls.Add(Me.Button1)
        Me.PanelColori.Controls.Add(Me.ColorCombControl1)
        Me.PanelColori.Name = "PanelColori"
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = My.Resources.Resources.legenda_colori2
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ColorCombControl1
        '
        Me.ColorCombControl1.ForeColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.ColorCombControl1, "ColorCombControl1")
        Me.ColorCombControl1.Name = "ColorCombControl1"
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.ControlDark
        resources.ApplyResources(Me.PropertyGrid1, "PropertyGrid1")
        Me.PropertyGrid1.Name = "PropertyGrid1"
        '
        'DxfViewer1
        '
        Me.DxfViewer1.Applicazione = TERMOLOG.DXF_Viewer.DXFViewer.E_APPLICAZIONE.Editor_di_Materiali
        Me.DxfViewer1.BackColor = System.Drawing.Color.White
        Me.DxfViewer1.CartellaDXF = Nothing
        Me.DxfViewer1.CartellaINI = Nothing
        resources.ApplyResources(Me.DxfViewer1, "DxfViewer1")
        Me.DxfViewer1.ImmagineDrag = Nothing
        Me.DxfViewer1.Name = "DxfViewer1"
        Me.DxfViewer1.ShuttingDown = False
        Me.DxfViewer1.ViewMode = TERMOLOG.DXF_Viewer.DXFViewer.E_VIEW.strutture
        '
        'CtrElencoMateriali1
        '
        Me.CtrElencoMateriali1.BackColor = System.Drawing.Color.White
        Me.CtrElencoMateriali1.Filtro = TERMOLOG.Archivi.ctrElencoMateriali.E_COSA_MOSTRO.NESSUNO
        resources.ApplyResources(Me.CtrElencoMateriali1, "CtrElencoMateriali1")
        Me.CtrElencoMateriali1.IDMateriale = 0
        Me.CtrElencoMateriali1.Name = "CtrElencoMateriali1"
        Me.CtrElencoMateriali1.nomeDB = Nothing
        Me.CtrElencoMateriali1.Ordine = TERMOLOG.Archivi.ctrElencoMateriali.E_ORDINE.Percentuale
        '
        'GroupBarItem6
        '
        Me.GroupBarItem6.Client = Me.Panel2
        resources.ApplyResources(Me.GroupBarItem6, "GroupBarItem6")
        '
        'GroupBarItem1
        '
        Me.GroupBarItem1.Client = Me.CtrElencoMateriali1
        resources.ApplyResources(Me.GroupBarItem1, "GroupBarItem1")
        '
        'GroupBarItem2
        '
        Me.GroupBarItem2.Client = Me.DxfViewer1
        resources.ApplyResources(Me.GroupBarItem2, "GroupBarItem2")
        '
        'GroupBarItem3
        '
        Me.GroupBarItem3.Client = Me.PropertyGrid1
        resources.ApplyResources(Me.GroupBarItem3, "GroupBarItem3")
        '
        'GroupBarItem4
        '
        Me.GroupBarItem4.Client = Me.PanelLayers
        resources.ApplyResources(Me.GroupBarItem4, "GroupBarItem4")
        '
        'GroupBarItem5
        '
        Me.GroupBarItem5.Client = Me.PanelColori
        resources.ApplyResources(Me.GroupBarItem5, "GroupBarItem5")
        '
        'GroupBarItem7
        '
        Me.GroupBarItem7.Client = Me.CtrElencoStrutture1
        resources.ApplyResources(Me.GroupBarItem7, "GroupBarItem7")
        '
        'ctrDisegno
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrDisegno"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.GroupBarRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBarRight.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelColori.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
