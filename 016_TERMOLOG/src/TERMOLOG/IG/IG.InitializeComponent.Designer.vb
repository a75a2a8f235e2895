Namespace TERMOLOG.IG
Partial Class IG
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IG))
        Dim Cancel1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(CType(2, devDept.Eyeshot.ProgressBar.styleType), 0, "Idle", Color.Black, Color.Transparent, Color.Green, 1.0R, True, Cancel1, False, 0.1R, 333 / 1000.0R, True)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(CType(2, devDept.Graphics.backgroundStyleType), Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), Color.DodgerBlue, Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), 0.75R, Nothing, devDept.Graphics.colorThemeType.Auto, 0.33R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0.0R, 0.0R, 45.00000000000001R), 380.0R, New devDept.Geometry.Quaternion(0.018434349666532526R, 0.03953259043497208R, 0.4222160228000619R, 0.9054451828447543R), devDept.Graphics.projectionType.Perspective, 40.0R, 7.3999994278091918R, False, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(CType(2, devDept.Eyeshot.ToolBar.positionType), True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0.0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0.0R), 10.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), False, False, False, False, 10, 100, 10, Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), Color.Transparent, False, Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)), Color.Black, Color.Black, Color.Black, Color.Black, Color.Red, Color.Green, Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
        Dim Viewport2 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New Point(0, 0), New Size(1227, 740), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, New devDept.Eyeshot.Legend() {}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, New devDept.Eyeshot.OriginSymbol() {OriginSymbol1}, False, New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, CType(1, devDept.Eyeshot.rotationCenterType), New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False), New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, CType(1, devDept.Eyeshot.zoomStyleType), False, 1.0R, Color.Empty, CType(1, devDept.Eyeshot.Camera.perspectiveFitType), False, 10, True), New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Control), 25, True), New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000, -1000, -1000), New devDept.Geometry.Point3D(1000, 1000, 1000), 8.0R, 50.0R, 50.0R), New devDept.Eyeshot.CoordinateSystemIcon(New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)), Color.Black, Color.Black, Color.Black, Color.Black, Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, Nothing, False), New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", Color.Silver, Color.Silver, Color.Silver, Color.Silver, Color.Silver, Color.Silver, Global.Microsoft.VisualBasic.ChrW(83), Global.Microsoft.VisualBasic.ChrW(78), Global.Microsoft.VisualBasic.ChrW(87), Global.Microsoft.VisualBasic.ChrW(69), True, New Font("Arial", 26.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)), Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer)), Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer)), 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)), New devDept.Eyeshot.Viewport.SavedViewsManager(8), devDept.Eyeshot.viewType.Trimetric)
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.Viewport1 = New devDept.Eyeshot.Model()
        Me.D2DImpianto = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.PanelBottomTools = New System.Windows.Forms.Panel()
        Me.lblLivello = New DevComponents.DotNetBar.LabelX()
        Me.lblCoord2 = New System.Windows.Forms.Label()
        Me.PanelComandiGriglia = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelTABLivelli = New System.Windows.Forms.Panel()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Panel1GraficoTabellare = New System.Windows.Forms.Panel()
        Me.chkInputTabellare = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkInputGrafico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTAB2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonXView = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonXLayers = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ProgressBarAnalisi = New System.Windows.Forms.ProgressBar()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbStrutturaInInserimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctStrutturaInInserimento = New System.Windows.Forms.PictureBox()
        Me.chkAnteprima = New System.Windows.Forms.CheckBox()
        Me.PanelEdificio = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RipetiUltimoInserimentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicalcolaILocaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AttivaDisattivaCommentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TuboSplineMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpezzaTuboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RaggruppamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PortaInPrimoPianoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortaInSecondoPianoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Sonde = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiungiSondaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaSondaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaTutteLeSondeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RipristinaPosizioneSondeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssociaLocaliAlleZoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZTL = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpostaDisegnoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.trvEdificio = New System.Windows.Forms.TreeView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnEdificio_Refresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEdificio_Nuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Modifica = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Blocca = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Duplica = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtEdificio_Trova = New System.Windows.Forms.ToolStripTextBox()
        Me.PanelLayers = New System.Windows.Forms.Panel()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelElementi = New System.Windows.Forms.Panel()
        Me.ExpandablePanelGrafica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelElemento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelElementi_ElementoDaInserire_Preview = New System.Windows.Forms.Panel()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelElementi_Finestra = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.cmbInserimentoFinestra_Allineamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.cmbInserimentoFinestra_Riferimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.PanelElementi_ElementoDaInserire_Dim = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLfin = New System.Windows.Forms.NumericUpDown()
        Me.lblIns_L = New System.Windows.Forms.Label()
        Me.lblinsH_m = New System.Windows.Forms.Label()
        Me.lblIns_Hpav_m = New System.Windows.Forms.Label()
        Me.lblIns_Hpav = New System.Windows.Forms.Label()
        Me.lblinsU = New System.Windows.Forms.Label()
        Me.lblUIns_m = New System.Windows.Forms.Label()
        Me.lblIns_S_m = New System.Windows.Forms.Label()
        Me.txtS = New System.Windows.Forms.NumericUpDown()
        Me.lblIns_S = New System.Windows.Forms.Label()
        Me.txtHfin = New System.Windows.Forms.NumericUpDown()
        Me.txtHPav = New System.Windows.Forms.NumericUpDown()
        Me.lblIns_L_m = New System.Windows.Forms.Label()
        Me.lblIns_H = New System.Windows.Forms.Label()
        Me.cmbVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.txtU = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAmbiente = New System.Windows.Forms.Label()
        Me.cmbAmbiente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelElementi_ElementoDaInserire = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelElementi_ElementoDaInserire_Check = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnFinestraProp = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.chkformins = New System.Windows.Forms.CheckBox()
        Me.LinkLabelSelezionaAltreStrutture = New System.Windows.Forms.LinkLabel()
        Me.PanelVisualizzazione = New System.Windows.Forms.Panel()
        Me.PanelProprietàImpianto = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpostaPuntoCoperturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpostaFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraslaFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraslaTutteLeFaldeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InclinaFaldaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TagliaPareteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TornaAllaVisualizzazione2DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QatCustomizeItem1 = New DevComponents.DotNetBar.QatCustomizeItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.PanelLivelli = New System.Windows.Forms.Panel()
        Me.PanelProprietà = New System.Windows.Forms.Panel()
        Me.PanelViste = New System.Windows.Forms.Panel()
        Me.CopiaToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncollaToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.Viewport1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottomTools.SuspendLayout()
        Me.PanelComandiGriglia.SuspendLayout()
        Me.PanelTABLivelli.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.Panel1GraficoTabellare.SuspendLayout()
        Me.PanelTAB2.SuspendLayout()
        CType(Me.pctStrutturaInInserimento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEdificio.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelElementi.SuspendLayout()
        Me.ExpandablePanelElemento.SuspendLayout()
        Me.PanelElementi_ElementoDaInserire_Preview.SuspendLayout()
        Me.PanelElementi_Finestra.SuspendLayout()
        Me.PanelElementi_ElementoDaInserire_Dim.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtLfin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHfin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHPav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelElementi_ElementoDaInserire.SuspendLayout()
        Me.PanelElementi_ElementoDaInserire_Check.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ItemPanel1
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem12, Me.ButtonItem13, Me.ButtonItem14, Me.ButtonItem15, Me.ButtonItem16})
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        Me.ItemPanel1.Name = "ItemPanel1"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        '
        'ButtonItem12
        '
        Me.ButtonItem12.Name = "ButtonItem12"
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        '
        'ButtonItem13
        '
        Me.ButtonItem13.Name = "ButtonItem13"
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ButtonItem14
        '
        Me.ButtonItem14.Name = "ButtonItem14"
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.Name = "ButtonItem15"
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.Viewport1)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.D2DImpianto)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelBottomTools)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelTABLivelli)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.btnRight)
        '
        'Viewport1
        '
        Me.Viewport1.AllowDrop = True
        Me.Viewport1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Viewport1, "Viewport1")
        Me.Viewport1.Name = "Viewport1"
        Me.Viewport1.ProgressBar = ProgressBar1
        Me.Viewport1.Viewports.Add(Viewport2)
        '
        'D2DImpianto
        '
        Me.D2DImpianto.AbilitaStoreClick = True
        Me.D2DImpianto.AllowMouseWheel = True
        Me.D2DImpianto.AllowSelection = True
        Me.D2DImpianto.AngoloCompass = 0!
        Me.D2DImpianto.AntiAlias = False
        Me.D2DImpianto.AttivaSnapSuDeforming = False
        Me.D2DImpianto.AttivaSnapSuMouseMove = False
        Me.D2DImpianto.AttivaSnapSuStoreClick = False
        Me.D2DImpianto.ClipPaper = True
        Me.D2DImpianto.ColoriDXF = Nothing
        Me.D2DImpianto.CrossHairColor = System.Drawing.Color.Blue
        Me.D2DImpianto.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.D2DImpianto.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.D2DImpianto.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.D2DImpianto.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.D2DImpianto.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.D2DImpianto.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.D2DImpianto.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.D2DImpianto.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.D2DImpianto.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.D2DImpianto.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.D2DImpianto.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.D2DImpianto.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.D2DImpianto.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.D2DImpianto.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.D2DImpianto.DeformingFree = True
        Me.D2DImpianto.DesignerId = "0830b7b3-d27d-4bc4-b6f1-2a1d742f59d9"
        Me.D2DImpianto.DistanzadiCatturaPerSnap = 5
        resources.ApplyResources(Me.D2DImpianto, "D2DImpianto")
        Me.D2DImpianto.DrawDebugLine = False
        Me.D2DImpianto.Esci = False
        Me.D2DImpianto.FillWithGradient = False
        Me.D2DImpianto.FillWithGrid = False
        Me.D2DImpianto.FillWithMillimetrata = False
        Me.D2DImpianto.FormatoGriglia = "0"
        Me.D2DImpianto.goFAST = False
        Me.D2DImpianto.goSuperFAST = False
        Me.D2DImpianto.GridON = False
        Me.D2DImpianto.GridStartX = 0
        Me.D2DImpianto.GridStartY = 0
        Me.D2DImpianto.GridUtenteX = 0!
        Me.D2DImpianto.GridUtenteY = 0!
        Me.D2DImpianto.GridX = 0!
        Me.D2DImpianto.GridY = 0!
        Me.D2DImpianto.griglia_angolo = 0!
        Me.D2DImpianto.griglia_ox = 0!
        Me.D2DImpianto.griglia_oy = 0!
        Me.D2DImpianto.Griglie_PassoHigh = Nothing
        Me.D2DImpianto.Griglie_x = CType(resources.GetObject("D2DImpianto.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.D2DImpianto.Griglie_y = CType(resources.GetObject("D2DImpianto.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.D2DImpianto.HiLiteLato = False
        Me.D2DImpianto.HorizontalSnap = CType(-1, Short)
        Me.D2DImpianto.LargePanStep = 15
        Me.D2DImpianto.LastSfondo = ""
        Me.D2DImpianto.LFinestra = 0!
        Me.D2DImpianto.Linea1 = CType(resources.GetObject("D2DImpianto.Linea1"), System.Drawing.PointF)
        Me.D2DImpianto.Linea2 = CType(resources.GetObject("D2DImpianto.Linea2"), System.Drawing.PointF)
        Me.D2DImpianto.LineaCostruzione_Stringa = Nothing
        Me.D2DImpianto.LineaCostruzione2_Stringa = Nothing
        Me.D2DImpianto.LineaCostruzioneAllineamento = CType(0, Short)
        Me.D2DImpianto.LineaCostruzioneSpessore = 0!
        Me.D2DImpianto.ListaPunti = CType(resources.GetObject("D2DImpianto.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DImpianto.ListaPuntiCollegati = CType(resources.GetObject("D2DImpianto.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DImpianto.ListaPuntiCollegati2 = CType(resources.GetObject("D2DImpianto.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DImpianto.ListaPuntiCollegatiArea = Nothing
        Me.D2DImpianto.ListaPuntiH = CType(resources.GetObject("D2DImpianto.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.D2DImpianto.ListenCTRL = False
        Me.D2DImpianto.ListenKeyboard = False
        Me.D2DImpianto.ListenSHIFT = False
        Me.D2DImpianto.MagneticZone = 5
        Me.D2DImpianto.MostraCerchio = False
        Me.D2DImpianto.MostraDXDYCostruzione = False
        Me.D2DImpianto.MostraLineaCostruzione = False
        Me.D2DImpianto.MostraLineaCostruzione2 = False
        Me.D2DImpianto.MostraTestoAttaccoParete = False
        Me.D2DImpianto.MostraTestoCopia = False
        Me.D2DImpianto.MostraTestoGENERICO = False
        Me.D2DImpianto.MostraTestoGeotermia = False
        Me.D2DImpianto.MostraTestoGronda = False
        Me.D2DImpianto.MostraTestoGrondaSolare = False
        Me.D2DImpianto.MostraTestoGuida = False
        Me.D2DImpianto.MostraTestoRuota = False
        Me.D2DImpianto.MostraTestoSpecchia = False
        Me.D2DImpianto.MostraTestoSpostaDXF = False
        Me.D2DImpianto.MostraTestoSpostaDXFPrimo = False
        Me.D2DImpianto.MostraTestoVelux = False
        Me.D2DImpianto.Name = "D2DImpianto"
        Me.D2DImpianto.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.D2DImpianto.NomiLayersPerDXF = Nothing
        Me.D2DImpianto.NonDeformareShapes = False
        Me.D2DImpianto.NonRaggruppareShapeByClick = False
        Me.D2DImpianto.NonRaggruppareShapeByRectangle = False
        Me.D2DImpianto.NonRuotareShapes = False
        Me.D2DImpianto.NonSpostareShapeClonate = False
        Me.D2DImpianto.NonSpostareShapeNonClonate = False
        Me.D2DImpianto.NonSpostareShapes = False
        Me.D2DImpianto.Origine_LCroce = CType(0, Byte)
        Me.D2DImpianto.Origine_Mostra = False
        Me.D2DImpianto.Origine_Stringa = Nothing
        Me.D2DImpianto.Origine_X = 0!
        Me.D2DImpianto.Origine_Y = 0!
        Me.D2DImpianto.P1Lato = CType(resources.GetObject("D2DImpianto.P1Lato"), System.Drawing.PointF)
        Me.D2DImpianto.P2Lato = CType(resources.GetObject("D2DImpianto.P2Lato"), System.Drawing.PointF)
        Me.D2DImpianto.Pivot = False
        Me.D2DImpianto.Pivot_Allinea = CType(0, Short)
        Me.D2DImpianto.Pivot_PuntoInserimento = CType(0, Short)
        Me.D2DImpianto.pNomeFileBMP = Nothing
        Me.D2DImpianto.PosizioneMouse_Grigliato_x = 0!
        Me.D2DImpianto.PosizioneMouse_Grigliato_y = 0!
        Me.D2DImpianto.PosizioneMouse_LCroce = 0!
        Me.D2DImpianto.PosizioneMouse_Mostra = False
        Me.D2DImpianto.PosizioneMouse_Snappato_Mostra = False
        Me.D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = CType(0, Short)
        Me.D2DImpianto.PosizioneMouse_Snappato_x = 0!
        Me.D2DImpianto.PosizioneMouse_Snappato_y = 0!
        Me.D2DImpianto.PosizioneMouse_Testo = Nothing
        Me.D2DImpianto.PosizioneMousePivot1_X = 0!
        Me.D2DImpianto.PosizioneMousePivot1_y = 0!
        Me.D2DImpianto.PosizioneMousePivot2_X = 0!
        Me.D2DImpianto.PosizioneMousePivot2_y = 0!
        Me.D2DImpianto.PuntiCollegatiPoligono = False
        Me.D2DImpianto.RighelloHPStart = 0!
        Me.D2DImpianto.ScaleFactor = 1.0!
        Me.D2DImpianto.ScaleUnit = CType(1, Byte)
        Me.D2DImpianto.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.D2DImpianto.ScrollFactor = 0.1!
        Me.D2DImpianto.ScrollMode = CType(1, Short)
        Me.D2DImpianto.SetStatusPan = CType(0, Byte)
        Me.D2DImpianto.ShowCrossHair = False
        Me.D2DImpianto.ShowFps = False
        Me.D2DImpianto.ShowGrid = False
        Me.D2DImpianto.ShowRuleLine = True
        Me.D2DImpianto.ShowRuler = False
        Me.D2DImpianto.ShowSelectionCross = True
        Me.D2DImpianto.ShowSourceShape = True
        Me.D2DImpianto.SmallPanStep = 5
        Me.D2DImpianto.SnapAngle = CType(-1, Short)
        Me.D2DImpianto.StopDeforming = False
        Me.D2DImpianto.TestoGenerico = Nothing
        Me.D2DImpianto.TraslaSoloInR = False
        Me.D2DImpianto.TraslaSoloInR_Raggio = False
        Me.D2DImpianto.TraslaSoloInX = False
        Me.D2DImpianto.TraslaSoloInY = False
        Me.D2DImpianto.VerticalSnap = CType(-1, Short)
        Me.D2DImpianto.ViewScrollBar = False
        Me.D2DImpianto.VisualizzaCompass = True
        Me.D2DImpianto.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.D2DImpianto.VisualizzaRettangoloDiSelezione = True
        Me.D2DImpianto.ZoomRatio = 1.2!
        '
        'PanelBottomTools
        '
        Me.PanelBottomTools.Controls.Add(Me.lblLivello)
        Me.PanelBottomTools.Controls.Add(Me.lblCoord2)
        Me.PanelBottomTools.Controls.Add(Me.PanelComandiGriglia)
        resources.ApplyResources(Me.PanelBottomTools, "PanelBottomTools")
        Me.PanelBottomTools.Name = "PanelBottomTools"
        '
        'lblLivello
        '
        Me.lblLivello.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblLivello, "lblLivello")
        Me.lblLivello.Name = "lblLivello"
        '
        'lblCoord2
        '
        Me.lblCoord2.AllowDrop = True
        resources.ApplyResources(Me.lblCoord2, "lblCoord2")
        Me.lblCoord2.Name = "lblCoord2"
        '
        'PanelComandiGriglia
        '
        Me.PanelComandiGriglia.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.PanelComandiGriglia, "PanelComandiGriglia")
        Me.PanelComandiGriglia.Name = "PanelComandiGriglia"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'PanelTABLivelli
        '
        Me.PanelTABLivelli.Controls.Add(Me.TabControlAdv1)
        Me.PanelTABLivelli.Controls.Add(Me.Panel1GraficoTabellare)
        Me.PanelTABLivelli.Controls.Add(Me.PanelTAB2)
        resources.ApplyResources(Me.PanelTABLivelli, "PanelTABLivelli")
        Me.PanelTABLivelli.Name = "PanelTABLivelli"
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(666, 25)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.DisableInactivePageImage = True
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.SizeMode = CType(3, Syncfusion.Windows.Forms.Tools.TabSizeMode)
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemesEnabled = True
        Me.TabControlAdv1.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.IsTransparent = True
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'Panel1GraficoTabellare
        '
        resources.ApplyResources(Me.Panel1GraficoTabellare, "Panel1GraficoTabellare")
        Me.Panel1GraficoTabellare.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Panel1GraficoTabellare.Controls.Add(Me.chkInputTabellare)
        Me.Panel1GraficoTabellare.Controls.Add(Me.chkInputGrafico)
        Me.Panel1GraficoTabellare.Name = "Panel1GraficoTabellare"
        '
        'chkInputTabellare
        '
        Me.chkInputTabellare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkInputTabellare.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.chkInputTabellare, "chkInputTabellare")
        Me.chkInputTabellare.Name = "chkInputTabellare"
        Me.chkInputTabellare.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkInputGrafico
        '
        Me.chkInputGrafico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkInputGrafico.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.chkInputGrafico, "chkInputGrafico")
        Me.chkInputGrafico.Name = "chkInputGrafico"
        Me.chkInputGrafico.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelTAB2
        '
        resources.ApplyResources(Me.PanelTAB2, "PanelTAB2")
        Me.PanelTAB2.Controls.Add(Me.ButtonXView)
        Me.PanelTAB2.Controls.Add(Me.ButtonXLayers)
        Me.PanelTAB2.Controls.Add(Me.ButtonX1)
        Me.PanelTAB2.Controls.Add(Me.ProgressBarAnalisi)
        Me.PanelTAB2.Name = "PanelTAB2"
        '
        'ButtonXView
        '
        Me.ButtonXView.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonXView, "ButtonXView")
        Me.ButtonXView.AutoExpandOnClick = True
        Me.ButtonXView.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonXView.Image = Global.My.Resources.Resources.visualizza
        Me.ButtonXView.Name = "ButtonXView"
        Me.ButtonXView.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.ButtonXView, resources.GetString("ButtonXView.ToolTip"))
        '
        'ButtonXLayers
        '
        Me.ButtonXLayers.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonXLayers, "ButtonXLayers")
        Me.ButtonXLayers.AutoExpandOnClick = True
        Me.ButtonXLayers.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonXLayers.Image = Global.My.Resources.Resources.Lightbulb_16x16
        Me.ButtonXLayers.Name = "ButtonXLayers"
        Me.ButtonXLayers.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonXLayers.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem6, Me.ButtonItem4, Me.ButtonItem5})
        '
        'ButtonItem6
        '
        Me.ButtonItem6.GlobalItem = False
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.BeginGroup = True
        Me.ButtonItem4.GlobalItem = False
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.GlobalItem = False
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ProgressBarAnalisi
        '
        resources.ApplyResources(Me.ProgressBarAnalisi, "ProgressBarAnalisi")
        Me.ProgressBarAnalisi.Name = "ProgressBarAnalisi"
        Me.ProgressBarAnalisi.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'btnRight
        '
        Me.btnRight.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnRight, "btnRight")
        Me.btnRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRight.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRight.FlatAppearance.BorderSize = 0
        Me.btnRight.Image = Global.My.Resources.Resources.apriechiudi
        Me.btnRight.Name = "btnRight"
        Me.ToolTip1.SetToolTip(Me.btnRight, resources.GetString("btnRight.ToolTip"))
        Me.btnRight.UseVisualStyleBackColor = False
        '
        'cmbStrutturaInInserimento
        '
        Me.cmbStrutturaInInserimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStrutturaInInserimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStrutturaInInserimento.DropDownWidth = 300
        resources.ApplyResources(Me.cmbStrutturaInInserimento, "cmbStrutturaInInserimento")
        Me.cmbStrutturaInInserimento.ForeColor = System.Drawing.Color.Black
        Me.cmbStrutturaInInserimento.FormattingEnabled = True
        Me.cmbStrutturaInInserimento.Name = "cmbStrutturaInInserimento"
        Me.ToolTip1.SetToolTip(Me.cmbStrutturaInInserimento, resources.GetString("cmbStrutturaInInserimento.ToolTip"))
        '
        'pctStrutturaInInserimento
        '
        resources.ApplyResources(Me.pctStrutturaInInserimento, "pctStrutturaInInserimento")
        Me.pctStrutturaInInserimento.Name = "pctStrutturaInInserimento"
        Me.pctStrutturaInInserimento.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctStrutturaInInserimento, resources.GetString("pctStrutturaInInserimento.ToolTip"))
        '
        'chkAnteprima
        '
        resources.ApplyResources(Me.chkAnteprima, "chkAnteprima")
        Me.chkAnteprima.Name = "chkAnteprima"
        Me.ToolTip1.SetToolTip(Me.chkAnteprima, resources.GetString("chkAnteprima.ToolTip"))
        Me.chkAnteprima.UseVisualStyleBackColor = True
        '
        'PanelEdificio
        '
        Me.PanelEdificio.Controls.Add(Me.AdvTree1)
        Me.PanelEdificio.Controls.Add(Me.trvEdificio)
        Me.PanelEdificio.Controls.Add(Me.ToolStrip2)
        resources.ApplyResources(Me.PanelEdificio, "PanelEdificio")
        Me.PanelEdificio.Name = "PanelEdificio"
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
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RipetiUltimoInserimentoToolStripMenuItem, Me.RicalcolaILocaliToolStripMenuItem, Me.ToolStripMenuItem5, Me.AttivaDisattivaCommentiToolStripMenuItem, Me.TuboSplineMenuItem, Me.ToolStripMenuItem4, Me.SpezzaTuboToolStripMenuItem, Me.ToolStripMenuItem2, Me.RaggruppamentoToolStripMenuItem, Me.ToolStripMenuItem8, Me.CopiaToolStripMenuItem3, Me.IncollaToolStripMenuItem3, Me.EliminaToolStripMenuItem1, Me.ModificaToolStripMenuItem1, Me.ToolStripMenuItem7, Me.PortaInPrimoPianoToolStripMenuItem, Me.PortaInSecondoPianoToolStripMenuItem, Me.ToolStripMenuItem_Sonde, Me.AggiungiSondaToolStripMenuItem, Me.EliminaSondaToolStripMenuItem, Me.EliminaTutteLeSondeToolStripMenuItem, Me.RipristinaPosizioneSondeToolStripMenuItem, Me.ToolStripMenuItem1, Me.AssociaLocaliAlleZoneToolStripMenuItem, Me.ZTL, Me.SpostaDisegnoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'RipetiUltimoInserimentoToolStripMenuItem
        '
        Me.RipetiUltimoInserimentoToolStripMenuItem.Name = "RipetiUltimoInserimentoToolStripMenuItem"
        resources.ApplyResources(Me.RipetiUltimoInserimentoToolStripMenuItem, "RipetiUltimoInserimentoToolStripMenuItem")
        '
        'RicalcolaILocaliToolStripMenuItem
        '
        Me.RicalcolaILocaliToolStripMenuItem.Name = "RicalcolaILocaliToolStripMenuItem"
        resources.ApplyResources(Me.RicalcolaILocaliToolStripMenuItem, "RicalcolaILocaliToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'AttivaDisattivaCommentiToolStripMenuItem
        '
        Me.AttivaDisattivaCommentiToolStripMenuItem.Name = "AttivaDisattivaCommentiToolStripMenuItem"
        resources.ApplyResources(Me.AttivaDisattivaCommentiToolStripMenuItem, "AttivaDisattivaCommentiToolStripMenuItem")
        '
        'TuboSplineMenuItem
        '
        Me.TuboSplineMenuItem.CheckOnClick = True
        Me.TuboSplineMenuItem.Name = "TuboSplineMenuItem"
        resources.ApplyResources(Me.TuboSplineMenuItem, "TuboSplineMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'SpezzaTuboToolStripMenuItem
        '
        Me.SpezzaTuboToolStripMenuItem.Name = "SpezzaTuboToolStripMenuItem"
        resources.ApplyResources(Me.SpezzaTuboToolStripMenuItem, "SpezzaTuboToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'RaggruppamentoToolStripMenuItem
        '
        Me.RaggruppamentoToolStripMenuItem.Name = "RaggruppamentoToolStripMenuItem"
        resources.ApplyResources(Me.RaggruppamentoToolStripMenuItem, "RaggruppamentoToolStripMenuItem")
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'EliminaToolStripMenuItem1
        '
        Me.EliminaToolStripMenuItem1.Name = "EliminaToolStripMenuItem1"
        resources.ApplyResources(Me.EliminaToolStripMenuItem1, "EliminaToolStripMenuItem1")
        '
        'ModificaToolStripMenuItem1
        '
        Me.ModificaToolStripMenuItem1.Name = "ModificaToolStripMenuItem1"
        resources.ApplyResources(Me.ModificaToolStripMenuItem1, "ModificaToolStripMenuItem1")
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'PortaInPrimoPianoToolStripMenuItem
        '
        Me.PortaInPrimoPianoToolStripMenuItem.Name = "PortaInPrimoPianoToolStripMenuItem"
        resources.ApplyResources(Me.PortaInPrimoPianoToolStripMenuItem, "PortaInPrimoPianoToolStripMenuItem")
        '
        'PortaInSecondoPianoToolStripMenuItem
        '
        Me.PortaInSecondoPianoToolStripMenuItem.Name = "PortaInSecondoPianoToolStripMenuItem"
        resources.ApplyResources(Me.PortaInSecondoPianoToolStripMenuItem, "PortaInSecondoPianoToolStripMenuItem")
        '
        'ToolStripMenuItem_Sonde
        '
        Me.ToolStripMenuItem_Sonde.Name = "ToolStripMenuItem_Sonde"
        resources.ApplyResources(Me.ToolStripMenuItem_Sonde, "ToolStripMenuItem_Sonde")
        '
        'AggiungiSondaToolStripMenuItem
        '
        Me.AggiungiSondaToolStripMenuItem.Name = "AggiungiSondaToolStripMenuItem"
        resources.ApplyResources(Me.AggiungiSondaToolStripMenuItem, "AggiungiSondaToolStripMenuItem")
        '
        'EliminaSondaToolStripMenuItem
        '
        Me.EliminaSondaToolStripMenuItem.Name = "EliminaSondaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaSondaToolStripMenuItem, "EliminaSondaToolStripMenuItem")
        '
        'EliminaTutteLeSondeToolStripMenuItem
        '
        Me.EliminaTutteLeSondeToolStripMenuItem.Name = "EliminaTutteLeSondeToolStripMenuItem"
        resources.ApplyResources(Me.EliminaTutteLeSondeToolStripMenuItem, "EliminaTutteLeSondeToolStripMenuItem")
        '
        'RipristinaPosizioneSondeToolStripMenuItem
        '
        Me.RipristinaPosizioneSondeToolStripMenuItem.Name = "RipristinaPosizioneSondeToolStripMenuItem"
        resources.ApplyResources(Me.RipristinaPosizioneSondeToolStripMenuItem, "RipristinaPosizioneSondeToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AssociaLocaliAlleZoneToolStripMenuItem
        '
        Me.AssociaLocaliAlleZoneToolStripMenuItem.Name = "AssociaLocaliAlleZoneToolStripMenuItem"
        resources.ApplyResources(Me.AssociaLocaliAlleZoneToolStripMenuItem, "AssociaLocaliAlleZoneToolStripMenuItem")
        '
        'ZTL
        '
        Me.ZTL.Name = "ZTL"
        resources.ApplyResources(Me.ZTL, "ZTL")
        '
        'SpostaDisegnoToolStripMenuItem
        '
        Me.SpostaDisegnoToolStripMenuItem.Name = "SpostaDisegnoToolStripMenuItem"
        resources.ApplyResources(Me.SpostaDisegnoToolStripMenuItem, "SpostaDisegnoToolStripMenuItem")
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
        'trvEdificio
        '
        resources.ApplyResources(Me.trvEdificio, "trvEdificio")
        Me.trvEdificio.Name = "trvEdificio"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEdificio_Refresh, Me.ToolStripSeparator4, Me.btnEdificio_Nuovo, Me.btnEdificio_Modifica, Me.btnEdificio_Blocca, Me.btnEdificio_Duplica, Me.btnEdificio_Elimina, Me.ToolStripSeparator5, Me.txtEdificio_Trova})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnEdificio_Refresh
        '
        Me.btnEdificio_Refresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Refresh.Image = Global.My.Resources.Resources.RefreshArrow_Green_16x16_72
        resources.ApplyResources(Me.btnEdificio_Refresh, "btnEdificio_Refresh")
        Me.btnEdificio_Refresh.Name = "btnEdificio_Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'btnEdificio_Nuovo
        '
        Me.btnEdificio_Nuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Nuovo.Image = Global.My.Resources.Resources.nuovo_
        resources.ApplyResources(Me.btnEdificio_Nuovo, "btnEdificio_Nuovo")
        Me.btnEdificio_Nuovo.Name = "btnEdificio_Nuovo"
        '
        'btnEdificio_Modifica
        '
        Me.btnEdificio_Modifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Modifica, "btnEdificio_Modifica")
        Me.btnEdificio_Modifica.Name = "btnEdificio_Modifica"
        '
        'btnEdificio_Blocca
        '
        Me.btnEdificio_Blocca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Blocca.Image = Global.My.Resources.Resources.lock_161
        resources.ApplyResources(Me.btnEdificio_Blocca, "btnEdificio_Blocca")
        Me.btnEdificio_Blocca.Name = "btnEdificio_Blocca"
        '
        'btnEdificio_Duplica
        '
        Me.btnEdificio_Duplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Duplica, "btnEdificio_Duplica")
        Me.btnEdificio_Duplica.Name = "btnEdificio_Duplica"
        '
        'btnEdificio_Elimina
        '
        Me.btnEdificio_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Elimina, "btnEdificio_Elimina")
        Me.btnEdificio_Elimina.Name = "btnEdificio_Elimina"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'txtEdificio_Trova
        '
        Me.txtEdificio_Trova.Name = "txtEdificio_Trova"
        resources.ApplyResources(Me.txtEdificio_Trova, "txtEdificio_Trova")
        '
        'PanelLayers
        '
        resources.ApplyResources(Me.PanelLayers, "PanelLayers")
        Me.PanelLayers.Name = "PanelLayers"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "occhio_aperto.png")
        Me.ImageList2.Images.SetKeyName(1, "2608_GoldLock_10x10.png")
        Me.ImageList2.Images.SetKeyName(2, "PushpinHS.png")
        Me.ImageList2.Images.SetKeyName(3, "occhio_chiuso.png")
        Me.ImageList2.Images.SetKeyName(4, "AppWindow.png")
        Me.ImageList2.Images.SetKeyName(5, "ProtectFormHS.png")
        Me.ImageList2.Images.SetKeyName(6, "AppWindow.png")
        Me.ImageList2.Images.SetKeyName(7, "Copia di AppWindow.png")
        Me.ImageList2.Images.SetKeyName(8, "Document_16.png")
        Me.ImageList2.Images.SetKeyName(9, "apri.png")
        Me.ImageList2.Images.SetKeyName(10, "Folder_16x16.png")
        Me.ImageList2.Images.SetKeyName(11, "FolderOpen_16x16_72.png")
        Me.ImageList2.Images.SetKeyName(12, "generica_TV.png")
        Me.ImageList2.Images.SetKeyName(13, "seleziona.ico")
        Me.ImageList2.Images.SetKeyName(14, "1683_Lightbulb_16x16.png")
        Me.ImageList2.Images.SetKeyName(15, "WarningHS.png")
        Me.ImageList2.Images.SetKeyName(16, "lock_16.png")
        Me.ImageList2.Images.SetKeyName(17, "visibile_non_16.png")
        Me.ImageList2.Images.SetKeyName(18, "visibile_16.png")
        Me.ImageList2.Images.SetKeyName(19, "snapSI_16.png")
        Me.ImageList2.Images.SetKeyName(20, "snapNO_16.png")
        Me.ImageList2.Images.SetKeyName(21, "unlock_16.png")
        Me.ImageList2.Images.SetKeyName(22, "associato_SI_16.png")
        Me.ImageList2.Images.SetKeyName(23, "associato_NO_16.png")
        Me.ImageList2.Images.SetKeyName(24, "precalcolate_16.png")
        Me.ImageList2.Images.SetKeyName(25, "vetri_16.png")
        Me.ImageList2.Images.SetKeyName(26, "copertura_16.png")
        Me.ImageList2.Images.SetKeyName(27, "finestra_16.png")
        Me.ImageList2.Images.SetKeyName(28, "pareti_16.png")
        Me.ImageList2.Images.SetKeyName(29, "pavimento_16.png")
        Me.ImageList2.Images.SetKeyName(30, "ponte_oriz_16.png")
        Me.ImageList2.Images.SetKeyName(31, "porta_16.png")
        Me.ImageList2.Images.SetKeyName(32, "soffitto_16.png")
        Me.ImageList2.Images.SetKeyName(33, "tramezzo_16.png")
        Me.ImageList2.Images.SetKeyName(34, "generica_TV_2.png")
        '
        'PanelElementi
        '
        resources.ApplyResources(Me.PanelElementi, "PanelElementi")
        Me.PanelElementi.Controls.Add(Me.ExpandablePanelGrafica)
        Me.PanelElementi.Controls.Add(Me.ExpandablePanelElemento)
        Me.PanelElementi.Controls.Add(Me.LinkLabelSelezionaAltreStrutture)
        Me.PanelElementi.Name = "PanelElementi"
        '
        'ExpandablePanelGrafica
        '
        resources.ApplyResources(Me.ExpandablePanelGrafica, "ExpandablePanelGrafica")
        Me.ExpandablePanelGrafica.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelGrafica.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelGrafica.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGrafica.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGrafica.Name = "ExpandablePanelGrafica"
        Me.ExpandablePanelGrafica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGrafica.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelGrafica.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelGrafica.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelGrafica.Style.GradientAngle = 90
        Me.ExpandablePanelGrafica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGrafica.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelGrafica.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelGrafica.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelGrafica.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelGrafica.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelElemento
        '
        resources.ApplyResources(Me.ExpandablePanelElemento, "ExpandablePanelElemento")
        Me.ExpandablePanelElemento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelElemento.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelElemento.Controls.Add(Me.PanelElementi_ElementoDaInserire_Preview)
        Me.ExpandablePanelElemento.Controls.Add(Me.PanelElementi_Finestra)
        Me.ExpandablePanelElemento.Controls.Add(Me.PanelElementi_ElementoDaInserire_Dim)
        Me.ExpandablePanelElemento.Controls.Add(Me.PanelElementi_ElementoDaInserire)
        Me.ExpandablePanelElemento.Controls.Add(Me.PanelElementi_ElementoDaInserire_Check)
        Me.ExpandablePanelElemento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelElemento.HideControlsWhenCollapsed = True
        Me.ExpandablePanelElemento.Name = "ExpandablePanelElemento"
        Me.ExpandablePanelElemento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelElemento.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelElemento.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelElemento.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelElemento.Style.GradientAngle = 90
        Me.ExpandablePanelElemento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelElemento.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelElemento.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelElemento.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelElemento.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelElemento.TitleStyle.GradientAngle = 90
        '
        'PanelElementi_ElementoDaInserire_Preview
        '
        resources.ApplyResources(Me.PanelElementi_ElementoDaInserire_Preview, "PanelElementi_ElementoDaInserire_Preview")
        Me.PanelElementi_ElementoDaInserire_Preview.BackColor = System.Drawing.Color.White
        Me.PanelElementi_ElementoDaInserire_Preview.Controls.Add(Me.Line4)
        Me.PanelElementi_ElementoDaInserire_Preview.Controls.Add(Me.chkAnteprima)
        Me.PanelElementi_ElementoDaInserire_Preview.Controls.Add(Me.pctStrutturaInInserimento)
        Me.PanelElementi_ElementoDaInserire_Preview.Name = "PanelElementi_ElementoDaInserire_Preview"
        '
        'Line4
        '
        resources.ApplyResources(Me.Line4, "Line4")
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Name = "Line4"
        '
        'PanelElementi_Finestra
        '
        resources.ApplyResources(Me.PanelElementi_Finestra, "PanelElementi_Finestra")
        Me.PanelElementi_Finestra.BackColor = System.Drawing.Color.White
        Me.PanelElementi_Finestra.Controls.Add(Me.Line3)
        Me.PanelElementi_Finestra.Controls.Add(Me.cmbInserimentoFinestra_Allineamento)
        Me.PanelElementi_Finestra.Controls.Add(Me.cmbInserimentoFinestra_Riferimento)
        Me.PanelElementi_Finestra.Name = "PanelElementi_Finestra"
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Name = "Line3"
        '
        'cmbInserimentoFinestra_Allineamento
        '
        resources.ApplyResources(Me.cmbInserimentoFinestra_Allineamento, "cmbInserimentoFinestra_Allineamento")
        Me.cmbInserimentoFinestra_Allineamento.DisplayMember = "Text"
        Me.cmbInserimentoFinestra_Allineamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInserimentoFinestra_Allineamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInserimentoFinestra_Allineamento.DropDownWidth = 300
        Me.cmbInserimentoFinestra_Allineamento.ForeColor = System.Drawing.Color.Black
        Me.cmbInserimentoFinestra_Allineamento.FormattingEnabled = True
        Me.cmbInserimentoFinestra_Allineamento.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem5, Me.ComboItem6, Me.ComboItem4})
        Me.cmbInserimentoFinestra_Allineamento.Name = "cmbInserimentoFinestra_Allineamento"
        Me.cmbInserimentoFinestra_Allineamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'cmbInserimentoFinestra_Riferimento
        '
        resources.ApplyResources(Me.cmbInserimentoFinestra_Riferimento, "cmbInserimentoFinestra_Riferimento")
        Me.cmbInserimentoFinestra_Riferimento.DisplayMember = "Text"
        Me.cmbInserimentoFinestra_Riferimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInserimentoFinestra_Riferimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInserimentoFinestra_Riferimento.DropDownWidth = 300
        Me.cmbInserimentoFinestra_Riferimento.ForeColor = System.Drawing.Color.Black
        Me.cmbInserimentoFinestra_Riferimento.FormattingEnabled = True
        Me.cmbInserimentoFinestra_Riferimento.Items.AddRange(New Object() {Me.ComboItem2, Me.ComboItem1, Me.ComboItem3})
        Me.cmbInserimentoFinestra_Riferimento.Name = "cmbInserimentoFinestra_Riferimento"
        Me.cmbInserimentoFinestra_Riferimento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'PanelElementi_ElementoDaInserire_Dim
        '
        resources.ApplyResources(Me.PanelElementi_ElementoDaInserire_Dim, "PanelElementi_ElementoDaInserire_Dim")
        Me.PanelElementi_ElementoDaInserire_Dim.BackColor = System.Drawing.Color.White
        Me.PanelElementi_ElementoDaInserire_Dim.Controls.Add(Me.Line2)
        Me.PanelElementi_ElementoDaInserire_Dim.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelElementi_ElementoDaInserire_Dim.Name = "PanelElementi_ElementoDaInserire_Dim"
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.txtLfin, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_L, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblinsH_m, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_Hpav_m, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_Hpav, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblinsU, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUIns_m, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_S_m, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtS, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_S, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtHfin, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtHPav, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_L_m, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIns_H, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbVerso, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtU, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAmbiente, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbAmbiente, 1, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'txtLfin
        '
        resources.ApplyResources(Me.txtLfin, "txtLfin")
        Me.txtLfin.DecimalPlaces = 2
        Me.txtLfin.Name = "txtLfin"
        '
        'lblIns_L
        '
        resources.ApplyResources(Me.lblIns_L, "lblIns_L")
        Me.lblIns_L.Name = "lblIns_L"
        '
        'lblinsH_m
        '
        resources.ApplyResources(Me.lblinsH_m, "lblinsH_m")
        Me.lblinsH_m.Name = "lblinsH_m"
        '
        'lblIns_Hpav_m
        '
        resources.ApplyResources(Me.lblIns_Hpav_m, "lblIns_Hpav_m")
        Me.lblIns_Hpav_m.Name = "lblIns_Hpav_m"
        '
        'lblIns_Hpav
        '
        resources.ApplyResources(Me.lblIns_Hpav, "lblIns_Hpav")
        Me.lblIns_Hpav.Name = "lblIns_Hpav"
        '
        'lblinsU
        '
        resources.ApplyResources(Me.lblinsU, "lblinsU")
        Me.lblinsU.Name = "lblinsU"
        '
        'lblUIns_m
        '
        resources.ApplyResources(Me.lblUIns_m, "lblUIns_m")
        Me.lblUIns_m.Name = "lblUIns_m"
        '
        'lblIns_S_m
        '
        resources.ApplyResources(Me.lblIns_S_m, "lblIns_S_m")
        Me.lblIns_S_m.Name = "lblIns_S_m"
        '
        'txtS
        '
        resources.ApplyResources(Me.txtS, "txtS")
        Me.txtS.DecimalPlaces = 2
        Me.txtS.Name = "txtS"
        '
        'lblIns_S
        '
        resources.ApplyResources(Me.lblIns_S, "lblIns_S")
        Me.lblIns_S.Name = "lblIns_S"
        '
        'txtHfin
        '
        resources.ApplyResources(Me.txtHfin, "txtHfin")
        Me.txtHfin.DecimalPlaces = 2
        Me.txtHfin.Name = "txtHfin"
        '
        'txtHPav
        '
        resources.ApplyResources(Me.txtHPav, "txtHPav")
        Me.txtHPav.DecimalPlaces = 2
        Me.txtHPav.Name = "txtHPav"
        '
        'lblIns_L_m
        '
        resources.ApplyResources(Me.lblIns_L_m, "lblIns_L_m")
        Me.lblIns_L_m.Name = "lblIns_L_m"
        '
        'lblIns_H
        '
        resources.ApplyResources(Me.lblIns_H, "lblIns_H")
        Me.lblIns_H.Name = "lblIns_H"
        '
        'cmbVerso
        '
        resources.ApplyResources(Me.cmbVerso, "cmbVerso")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbVerso, 2)
        Me.cmbVerso.DisplayMember = "Text"
        Me.cmbVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso.DropDownWidth = 300
        Me.cmbVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbVerso.FormattingEnabled = True
        Me.cmbVerso.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem12, Me.ComboItem13, Me.ComboItem14, Me.ComboItem11})
        Me.cmbVerso.Name = "cmbVerso"
        Me.cmbVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'ComboItem12
        '
        resources.ApplyResources(Me.ComboItem12, "ComboItem12")
        '
        'ComboItem13
        '
        resources.ApplyResources(Me.ComboItem13, "ComboItem13")
        '
        'ComboItem14
        '
        resources.ApplyResources(Me.ComboItem14, "ComboItem14")
        '
        'ComboItem11
        '
        resources.ApplyResources(Me.ComboItem11, "ComboItem11")
        '
        'txtU
        '
        resources.ApplyResources(Me.txtU, "txtU")
        Me.txtU.DecimalPlaces = 2
        Me.txtU.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.txtU.Name = "txtU"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblAmbiente
        '
        resources.ApplyResources(Me.lblAmbiente, "lblAmbiente")
        Me.lblAmbiente.Name = "lblAmbiente"
        '
        'cmbAmbiente
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbAmbiente, 2)
        Me.cmbAmbiente.DisplayMember = "Text"
        Me.cmbAmbiente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbiente.DropDownWidth = 300
        Me.cmbAmbiente.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbiente.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAmbiente, "cmbAmbiente")
        Me.cmbAmbiente.Name = "cmbAmbiente"
        Me.cmbAmbiente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelElementi_ElementoDaInserire
        '
        resources.ApplyResources(Me.PanelElementi_ElementoDaInserire, "PanelElementi_ElementoDaInserire")
        Me.PanelElementi_ElementoDaInserire.BackColor = System.Drawing.Color.White
        Me.PanelElementi_ElementoDaInserire.Controls.Add(Me.Line1)
        Me.PanelElementi_ElementoDaInserire.Controls.Add(Me.cmbStrutturaInInserimento)
        Me.PanelElementi_ElementoDaInserire.Name = "PanelElementi_ElementoDaInserire"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'PanelElementi_ElementoDaInserire_Check
        '
        resources.ApplyResources(Me.PanelElementi_ElementoDaInserire_Check, "PanelElementi_ElementoDaInserire_Check")
        Me.PanelElementi_ElementoDaInserire_Check.BackColor = System.Drawing.Color.White
        Me.PanelElementi_ElementoDaInserire_Check.Controls.Add(Me.Label2)
        Me.PanelElementi_ElementoDaInserire_Check.Controls.Add(Me.btnFinestraProp)
        Me.PanelElementi_ElementoDaInserire_Check.Controls.Add(Me.chkformins)
        Me.PanelElementi_ElementoDaInserire_Check.Name = "PanelElementi_ElementoDaInserire_Check"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btnFinestraProp
        '
        Me.btnFinestraProp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFinestraProp.AutoExpandOnClick = True
        Me.btnFinestraProp.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        resources.ApplyResources(Me.btnFinestraProp, "btnFinestraProp")
        Me.btnFinestraProp.Name = "btnFinestraProp"
        Me.btnFinestraProp.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnFinestraProp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem17, Me.ButtonItem18, Me.ButtonItem19})
        Me.btnFinestraProp.TextAlignment = CType(0, DevComponents.DotNetBar.eButtonTextAlignment)
        '
        'ButtonItem17
        '
        Me.ButtonItem17.Name = "ButtonItem17"
        resources.ApplyResources(Me.ButtonItem17, "ButtonItem17")
        '
        'ButtonItem18
        '
        Me.ButtonItem18.Name = "ButtonItem18"
        resources.ApplyResources(Me.ButtonItem18, "ButtonItem18")
        '
        'ButtonItem19
        '
        Me.ButtonItem19.Name = "ButtonItem19"
        resources.ApplyResources(Me.ButtonItem19, "ButtonItem19")
        '
        'chkformins
        '
        resources.ApplyResources(Me.chkformins, "chkformins")
        Me.chkformins.Checked = True
        Me.chkformins.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkformins.Name = "chkformins"
        Me.chkformins.UseVisualStyleBackColor = True
        '
        'LinkLabelSelezionaAltreStrutture
        '
        resources.ApplyResources(Me.LinkLabelSelezionaAltreStrutture, "LinkLabelSelezionaAltreStrutture")
        Me.LinkLabelSelezionaAltreStrutture.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSelezionaAltreStrutture.Name = "LinkLabelSelezionaAltreStrutture"
        Me.LinkLabelSelezionaAltreStrutture.TabStop = True
        '
        'PanelVisualizzazione
        '
        resources.ApplyResources(Me.PanelVisualizzazione, "PanelVisualizzazione")
        Me.PanelVisualizzazione.Name = "PanelVisualizzazione"
        '
        'PanelProprietàImpianto
        '
        resources.ApplyResources(Me.PanelProprietàImpianto, "PanelProprietàImpianto")
        Me.PanelProprietàImpianto.Name = "PanelProprietàImpianto"
        '
        'ContextMenuStrip3
        '
        resources.ApplyResources(Me.ContextMenuStrip3, "ContextMenuStrip3")
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem2, Me.ModificaToolStripMenuItem2, Me.ToolStripMenuItem10, Me.SpostaPuntoCoperturaToolStripMenuItem, Me.SpostaFaldaToolStripMenuItem, Me.TraslaFaldaToolStripMenuItem, Me.TraslaTutteLeFaldeToolStripMenuItem, Me.InclinaFaldaToolStripMenuItem, Me.ToolStripMenuItem6, Me.TagliaPareteToolStripMenuItem, Me.ToolStripMenuItem11, Me.TornaAllaVisualizzazione2DToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        '
        'EliminaToolStripMenuItem2
        '
        Me.EliminaToolStripMenuItem2.Name = "EliminaToolStripMenuItem2"
        resources.ApplyResources(Me.EliminaToolStripMenuItem2, "EliminaToolStripMenuItem2")
        '
        'ModificaToolStripMenuItem2
        '
        Me.ModificaToolStripMenuItem2.Name = "ModificaToolStripMenuItem2"
        resources.ApplyResources(Me.ModificaToolStripMenuItem2, "ModificaToolStripMenuItem2")
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'SpostaPuntoCoperturaToolStripMenuItem
        '
        Me.SpostaPuntoCoperturaToolStripMenuItem.Name = "SpostaPuntoCoperturaToolStripMenuItem"
        resources.ApplyResources(Me.SpostaPuntoCoperturaToolStripMenuItem, "SpostaPuntoCoperturaToolStripMenuItem")
        '
        'SpostaFaldaToolStripMenuItem
        '
        Me.SpostaFaldaToolStripMenuItem.Name = "SpostaFaldaToolStripMenuItem"
        resources.ApplyResources(Me.SpostaFaldaToolStripMenuItem, "SpostaFaldaToolStripMenuItem")
        '
        'TraslaFaldaToolStripMenuItem
        '
        Me.TraslaFaldaToolStripMenuItem.Name = "TraslaFaldaToolStripMenuItem"
        resources.ApplyResources(Me.TraslaFaldaToolStripMenuItem, "TraslaFaldaToolStripMenuItem")
        '
        'TraslaTutteLeFaldeToolStripMenuItem
        '
        Me.TraslaTutteLeFaldeToolStripMenuItem.Name = "TraslaTutteLeFaldeToolStripMenuItem"
        resources.ApplyResources(Me.TraslaTutteLeFaldeToolStripMenuItem, "TraslaTutteLeFaldeToolStripMenuItem")
        '
        'InclinaFaldaToolStripMenuItem
        '
        Me.InclinaFaldaToolStripMenuItem.Name = "InclinaFaldaToolStripMenuItem"
        resources.ApplyResources(Me.InclinaFaldaToolStripMenuItem, "InclinaFaldaToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'TagliaPareteToolStripMenuItem
        '
        Me.TagliaPareteToolStripMenuItem.Name = "TagliaPareteToolStripMenuItem"
        resources.ApplyResources(Me.TagliaPareteToolStripMenuItem, "TagliaPareteToolStripMenuItem")
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        '
        'TornaAllaVisualizzazione2DToolStripMenuItem
        '
        Me.TornaAllaVisualizzazione2DToolStripMenuItem.Name = "TornaAllaVisualizzazione2DToolStripMenuItem"
        resources.ApplyResources(Me.TornaAllaVisualizzazione2DToolStripMenuItem, "TornaAllaVisualizzazione2DToolStripMenuItem")
        '
        'QatCustomizeItem1
        '
        Me.QatCustomizeItem1.Name = "QatCustomizeItem1"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.TooltipDuration = 100
        '
        'Timer1
        '
        Me.Timer1.Interval = 20000
        '
        'PanelRisultati
        '
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'PanelLivelli
        '
        resources.ApplyResources(Me.PanelLivelli, "PanelLivelli")
        Me.PanelLivelli.Name = "PanelLivelli"
        '
        'PanelProprietà
        '
        resources.ApplyResources(Me.PanelProprietà, "PanelProprietà")
        Me.PanelProprietà.Name = "PanelProprietà"
        '
        'PanelViste
        '
        resources.ApplyResources(Me.PanelViste, "PanelViste")
        Me.PanelViste.Name = "PanelViste"
        '
        'CopiaToolStripMenuItem3
        '
        Me.CopiaToolStripMenuItem3.Name = "CopiaToolStripMenuItem3"
        resources.ApplyResources(Me.CopiaToolStripMenuItem3, "CopiaToolStripMenuItem3")
        '
        'IncollaToolStripMenuItem3
        '
        Me.IncollaToolStripMenuItem3.Name = "IncollaToolStripMenuItem3"
        resources.ApplyResources(Me.IncollaToolStripMenuItem3, "IncollaToolStripMenuItem3")
        '
        'IG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelElementi)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.PanelViste)
        Me.Controls.Add(Me.PanelProprietà)
        Me.Controls.Add(Me.PanelLivelli)
        Me.Controls.Add(Me.PanelRisultati)
        Me.Controls.Add(Me.PanelProprietàImpianto)
        Me.Controls.Add(Me.PanelVisualizzazione)
        Me.Controls.Add(Me.PanelLayers)
        Me.Controls.Add(Me.PanelEdificio)
        Me.Controls.Add(Me.ItemPanel1)
        Me.Name = "IG"
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.Viewport1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottomTools.ResumeLayout(False)
        Me.PanelComandiGriglia.ResumeLayout(False)
        Me.PanelTABLivelli.ResumeLayout(False)
        Me.PanelTABLivelli.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.Panel1GraficoTabellare.ResumeLayout(False)
        Me.PanelTAB2.ResumeLayout(False)
        CType(Me.pctStrutturaInInserimento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEdificio.ResumeLayout(False)
        Me.PanelEdificio.PerformLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelElementi.ResumeLayout(False)
        Me.PanelElementi.PerformLayout()
        Me.ExpandablePanelElemento.ResumeLayout(False)
        Me.ExpandablePanelElemento.PerformLayout()
        Me.PanelElementi_ElementoDaInserire_Preview.ResumeLayout(False)
        Me.PanelElementi_ElementoDaInserire_Preview.PerformLayout()
        Me.PanelElementi_Finestra.ResumeLayout(False)
        Me.PanelElementi_ElementoDaInserire_Dim.ResumeLayout(False)
        Me.PanelElementi_ElementoDaInserire_Dim.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtLfin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHfin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHPav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelElementi_ElementoDaInserire.ResumeLayout(False)
        Me.PanelElementi_ElementoDaInserire_Check.ResumeLayout(False)
        Me.PanelElementi_ElementoDaInserire_Check.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
