Namespace CAM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultatiCAM
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultatiCAM))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle21 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle22 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle23 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle24 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle25 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle26 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle27 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle28 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle29 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle30 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle31 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle32 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle33 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle34 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle35 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle36 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle37 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle38 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle39 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle40 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainerRisultati = New System.Windows.Forms.SplitContainer()
        Me.PanelVerifiche = New DevComponents.DotNetBar.ItemPanel()
        Me.Panel_2353 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_2353 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_241 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_241 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.CtrChart_241_Riciclo = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.CtrChart_241_Riciclabile = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Panel_2356 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Panel_2352 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_2352 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_2351 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_2351 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelCalcola = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.lblCalcola = New System.Windows.Forms.Label()
        Me.Panel_232_Top = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_232_Top = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.CtrChart_232_Top = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Panel_2357 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_2357 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_233 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_233 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_232 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_232 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_BACS = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_BACS = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel_248 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_248 = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRisultati.Panel1.SuspendLayout()
        Me.SplitContainerRisultati.Panel2.SuspendLayout()
        Me.SplitContainerRisultati.SuspendLayout()
        Me.Panel_2353.SuspendLayout()
        CType(Me.Grid_2353, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_241.SuspendLayout()
        CType(Me.Grid_241, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2352.SuspendLayout()
        CType(Me.Grid_2352, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2351.SuspendLayout()
        CType(Me.Grid_2351, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCalcola.SuspendLayout()
        Me.Panel_232_Top.SuspendLayout()
        CType(Me.Grid_232_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2357.SuspendLayout()
        CType(Me.Grid_2357, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_233.SuspendLayout()
        CType(Me.Grid_233, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_232.SuspendLayout()
        CType(Me.Grid_232, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_BACS.SuspendLayout()
        CType(Me.Grid_BACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_248.SuspendLayout()
        CType(Me.Grid_248, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerRisultati
        '
        resources.ApplyResources(Me.SplitContainerRisultati, "SplitContainerRisultati")
        Me.SplitContainerRisultati.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRisultati.Name = "SplitContainerRisultati"
        '
        'SplitContainerRisultati.Panel1
        '
        Me.SplitContainerRisultati.Panel1.Controls.Add(Me.PanelVerifiche)
        '
        'SplitContainerRisultati.Panel2
        '
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_248)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_2353)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_241)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_2356)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_2352)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_2351)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.PanelCalcola)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_232_Top)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_2357)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_233)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_232)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_BACS)
        resources.ApplyResources(Me.SplitContainerRisultati.Panel2, "SplitContainerRisultati.Panel2")
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackgroundStyle.Class = "ItemPanel"
        Me.PanelVerifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelVerifiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.DragDropSupport = True
        Me.PanelVerifiche.ItemSpacing = 0
        Me.PanelVerifiche.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.PanelVerifiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'Panel_2353
        '
        resources.ApplyResources(Me.Panel_2353, "Panel_2353")
        Me.Panel_2353.Controls.Add(Me.Grid_2353)
        Me.Panel_2353.Name = "Panel_2353"
        '
        'Grid_2353
        '
        Me.Grid_2353.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_2353.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_2353.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.Grid_2353.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_2353.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_2353.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_2353.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_2353, "Grid_2353")
        Me.Grid_2353.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_2353.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_2353.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_2353.Name = "Grid_2353"
        Me.Grid_2353.OptimizeInsertRemoveCells = True
        Me.Grid_2353.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_2353.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_2353.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_2353.SmartSizeBox = False
        Me.Grid_2353.ThemeName = "Office2007Silver"
        Me.Grid_2353.ThemesEnabled = True
        Me.Grid_2353.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel_241
        '
        resources.ApplyResources(Me.Panel_241, "Panel_241")
        Me.Panel_241.Controls.Add(Me.Grid_241)
        Me.Panel_241.Controls.Add(Me.CtrChart_241_Riciclo)
        Me.Panel_241.Controls.Add(Me.CtrChart_241_Riciclabile)
        Me.Panel_241.Name = "Panel_241"
        '
        'Grid_241
        '
        Me.Grid_241.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_241.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_241.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.Grid_241.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_241.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_241.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_241.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_241, "Grid_241")
        Me.Grid_241.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_241.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_241.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_241.Name = "Grid_241"
        Me.Grid_241.OptimizeInsertRemoveCells = True
        Me.Grid_241.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_241.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_241.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_241.SmartSizeBox = False
        Me.Grid_241.ThemeName = "Office2007Silver"
        Me.Grid_241.ThemesEnabled = True
        Me.Grid_241.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'CtrChart_241_Riciclo
        '
        Me.CtrChart_241_Riciclo.BackColor = System.Drawing.Color.White
        Me.CtrChart_241_Riciclo.Bordo = False
        resources.ApplyResources(Me.CtrChart_241_Riciclo, "CtrChart_241_Riciclo")
        Me.CtrChart_241_Riciclo.Name = "CtrChart_241_Riciclo"
        '
        'CtrChart_241_Riciclabile
        '
        Me.CtrChart_241_Riciclabile.BackColor = System.Drawing.Color.White
        Me.CtrChart_241_Riciclabile.Bordo = False
        resources.ApplyResources(Me.CtrChart_241_Riciclabile, "CtrChart_241_Riciclabile")
        Me.CtrChart_241_Riciclabile.Name = "CtrChart_241_Riciclabile"
        '
        'Panel_2356
        '
        resources.ApplyResources(Me.Panel_2356, "Panel_2356")
        Me.Panel_2356.Name = "Panel_2356"
        '
        'Panel_2352
        '
        resources.ApplyResources(Me.Panel_2352, "Panel_2352")
        Me.Panel_2352.Controls.Add(Me.Grid_2352)
        Me.Panel_2352.Name = "Panel_2352"
        '
        'Grid_2352
        '
        Me.Grid_2352.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_2352.AllowDrop = True
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_2352.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.Grid_2352.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_2352.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_2352.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_2352.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_2352, "Grid_2352")
        Me.Grid_2352.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_2352.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_2352.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_2352.Name = "Grid_2352"
        Me.Grid_2352.OptimizeInsertRemoveCells = True
        Me.Grid_2352.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_2352.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_2352.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_2352.SmartSizeBox = False
        Me.Grid_2352.ThemeName = "Office2007Silver"
        Me.Grid_2352.ThemesEnabled = True
        Me.Grid_2352.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel_2351
        '
        resources.ApplyResources(Me.Panel_2351, "Panel_2351")
        Me.Panel_2351.Controls.Add(Me.Grid_2351)
        Me.Panel_2351.Name = "Panel_2351"
        '
        'Grid_2351
        '
        Me.Grid_2351.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_2351.AllowDrop = True
        GridBaseStyle13.Name = "Standard"
        GridBaseStyle13.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle14.Name = "Header"
        GridBaseStyle14.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle14.StyleInfo.CellType = "Header"
        GridBaseStyle14.StyleInfo.Font.Bold = True
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle14.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle15.Name = "Row Header"
        GridBaseStyle15.StyleInfo.BaseStyle = "Header"
        GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle15.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle16.Name = "Column Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_2351.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.Grid_2351.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_2351.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_2351.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_2351.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_2351, "Grid_2351")
        Me.Grid_2351.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_2351.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_2351.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_2351.Name = "Grid_2351"
        Me.Grid_2351.OptimizeInsertRemoveCells = True
        Me.Grid_2351.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_2351.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_2351.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_2351.SmartSizeBox = False
        Me.Grid_2351.ThemeName = "Office2007Silver"
        Me.Grid_2351.ThemesEnabled = True
        Me.Grid_2351.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelCalcola
        '
        resources.ApplyResources(Me.PanelCalcola, "PanelCalcola")
        Me.PanelCalcola.Controls.Add(Me.lblCalcola)
        Me.PanelCalcola.Name = "PanelCalcola"
        '
        'lblCalcola
        '
        resources.ApplyResources(Me.lblCalcola, "lblCalcola")
        Me.lblCalcola.Name = "lblCalcola"
        '
        'Panel_232_Top
        '
        resources.ApplyResources(Me.Panel_232_Top, "Panel_232_Top")
        Me.Panel_232_Top.Controls.Add(Me.Grid_232_Top)
        Me.Panel_232_Top.Controls.Add(Me.CtrChart_232_Top)
        Me.Panel_232_Top.Name = "Panel_232_Top"
        '
        'Grid_232_Top
        '
        Me.Grid_232_Top.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_232_Top.AllowDrop = True
        GridBaseStyle17.Name = "Standard"
        GridBaseStyle17.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle18.Name = "Header"
        GridBaseStyle18.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle18.StyleInfo.CellType = "Header"
        GridBaseStyle18.StyleInfo.Font.Bold = True
        GridBaseStyle18.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle18.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle19.Name = "Row Header"
        GridBaseStyle19.StyleInfo.BaseStyle = "Header"
        GridBaseStyle19.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle20.Name = "Column Header"
        GridBaseStyle20.StyleInfo.BaseStyle = "Header"
        GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_232_Top.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.Grid_232_Top.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_232_Top.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_232_Top.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_232_Top.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_232_Top, "Grid_232_Top")
        Me.Grid_232_Top.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_232_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_232_Top.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_232_Top.Name = "Grid_232_Top"
        Me.Grid_232_Top.OptimizeInsertRemoveCells = True
        Me.Grid_232_Top.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_232_Top.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_232_Top.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_232_Top.SmartSizeBox = False
        Me.Grid_232_Top.ThemeName = "Office2007Silver"
        Me.Grid_232_Top.ThemesEnabled = True
        Me.Grid_232_Top.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'CtrChart_232_Top
        '
        Me.CtrChart_232_Top.BackColor = System.Drawing.Color.White
        Me.CtrChart_232_Top.Bordo = False
        resources.ApplyResources(Me.CtrChart_232_Top, "CtrChart_232_Top")
        Me.CtrChart_232_Top.Name = "CtrChart_232_Top"
        '
        'Panel_2357
        '
        resources.ApplyResources(Me.Panel_2357, "Panel_2357")
        Me.Panel_2357.Controls.Add(Me.Grid_2357)
        Me.Panel_2357.Name = "Panel_2357"
        '
        'Grid_2357
        '
        Me.Grid_2357.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_2357.AllowDrop = True
        GridBaseStyle21.Name = "Standard"
        GridBaseStyle21.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle21.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle22.Name = "Header"
        GridBaseStyle22.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle22.StyleInfo.CellType = "Header"
        GridBaseStyle22.StyleInfo.Font.Bold = True
        GridBaseStyle22.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle22.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle23.Name = "Row Header"
        GridBaseStyle23.StyleInfo.BaseStyle = "Header"
        GridBaseStyle23.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle23.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle24.Name = "Column Header"
        GridBaseStyle24.StyleInfo.BaseStyle = "Header"
        GridBaseStyle24.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_2357.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle21, GridBaseStyle22, GridBaseStyle23, GridBaseStyle24})
        Me.Grid_2357.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_2357.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_2357.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_2357.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_2357, "Grid_2357")
        Me.Grid_2357.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_2357.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_2357.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_2357.Name = "Grid_2357"
        Me.Grid_2357.OptimizeInsertRemoveCells = True
        Me.Grid_2357.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_2357.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_2357.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_2357.SmartSizeBox = False
        Me.Grid_2357.ThemeName = "Office2007Silver"
        Me.Grid_2357.ThemesEnabled = True
        Me.Grid_2357.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel_233
        '
        resources.ApplyResources(Me.Panel_233, "Panel_233")
        Me.Panel_233.Controls.Add(Me.Grid_233)
        Me.Panel_233.Name = "Panel_233"
        '
        'Grid_233
        '
        Me.Grid_233.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_233.AllowDrop = True
        GridBaseStyle25.Name = "Standard"
        GridBaseStyle25.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle25.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle26.Name = "Header"
        GridBaseStyle26.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle26.StyleInfo.CellType = "Header"
        GridBaseStyle26.StyleInfo.Font.Bold = True
        GridBaseStyle26.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle26.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle27.Name = "Row Header"
        GridBaseStyle27.StyleInfo.BaseStyle = "Header"
        GridBaseStyle27.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle27.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle28.Name = "Column Header"
        GridBaseStyle28.StyleInfo.BaseStyle = "Header"
        GridBaseStyle28.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_233.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle25, GridBaseStyle26, GridBaseStyle27, GridBaseStyle28})
        Me.Grid_233.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_233.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_233.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_233.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_233, "Grid_233")
        Me.Grid_233.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_233.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_233.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_233.Name = "Grid_233"
        Me.Grid_233.OptimizeInsertRemoveCells = True
        Me.Grid_233.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_233.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_233.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_233.SmartSizeBox = False
        Me.Grid_233.ThemeName = "Office2007Silver"
        Me.Grid_233.ThemesEnabled = True
        Me.Grid_233.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel_232
        '
        resources.ApplyResources(Me.Panel_232, "Panel_232")
        Me.Panel_232.Controls.Add(Me.Grid_232)
        Me.Panel_232.Name = "Panel_232"
        '
        'Grid_232
        '
        Me.Grid_232.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_232.AllowDrop = True
        GridBaseStyle29.Name = "Standard"
        GridBaseStyle29.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle29.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle30.Name = "Header"
        GridBaseStyle30.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle30.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle30.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle30.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle30.StyleInfo.CellType = "Header"
        GridBaseStyle30.StyleInfo.Font.Bold = True
        GridBaseStyle30.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle30.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle31.Name = "Row Header"
        GridBaseStyle31.StyleInfo.BaseStyle = "Header"
        GridBaseStyle31.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle31.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle32.Name = "Column Header"
        GridBaseStyle32.StyleInfo.BaseStyle = "Header"
        GridBaseStyle32.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_232.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle29, GridBaseStyle30, GridBaseStyle31, GridBaseStyle32})
        Me.Grid_232.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_232.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_232.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_232.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_232, "Grid_232")
        Me.Grid_232.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_232.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_232.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_232.Name = "Grid_232"
        Me.Grid_232.OptimizeInsertRemoveCells = True
        Me.Grid_232.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_232.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_232.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_232.SmartSizeBox = False
        Me.Grid_232.ThemeName = "Office2007Silver"
        Me.Grid_232.ThemesEnabled = True
        Me.Grid_232.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel_BACS
        '
        resources.ApplyResources(Me.Panel_BACS, "Panel_BACS")
        Me.Panel_BACS.Controls.Add(Me.Grid_BACS)
        Me.Panel_BACS.Name = "Panel_BACS"
        '
        'Grid_BACS
        '
        Me.Grid_BACS.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_BACS.AllowDrop = True
        GridBaseStyle33.Name = "Standard"
        GridBaseStyle33.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle33.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle34.Name = "Header"
        GridBaseStyle34.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle34.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle34.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle34.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle34.StyleInfo.CellType = "Header"
        GridBaseStyle34.StyleInfo.Font.Bold = True
        GridBaseStyle34.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle34.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle35.Name = "Row Header"
        GridBaseStyle35.StyleInfo.BaseStyle = "Header"
        GridBaseStyle35.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle35.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle36.Name = "Column Header"
        GridBaseStyle36.StyleInfo.BaseStyle = "Header"
        GridBaseStyle36.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_BACS.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle33, GridBaseStyle34, GridBaseStyle35, GridBaseStyle36})
        Me.Grid_BACS.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_BACS.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_BACS.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_BACS.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_BACS, "Grid_BACS")
        Me.Grid_BACS.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_BACS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_BACS.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_BACS.Name = "Grid_BACS"
        Me.Grid_BACS.OptimizeInsertRemoveCells = True
        Me.Grid_BACS.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_BACS.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_BACS.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_BACS.SmartSizeBox = False
        Me.Grid_BACS.ThemeName = "Office2007Silver"
        Me.Grid_BACS.ThemesEnabled = True
        Me.Grid_BACS.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "grigio.png")
        Me.ImageList1.Images.SetKeyName(1, "verde.png")
        Me.ImageList1.Images.SetKeyName(2, "arancione.png")
        '
        'Panel_248
        '
        resources.ApplyResources(Me.Panel_248, "Panel_248")
        Me.Panel_248.Controls.Add(Me.Grid_248)
        Me.Panel_248.Name = "Panel_248"
        '
        'Grid_248
        '
        Me.Grid_248.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_248.AllowDrop = True
        GridBaseStyle37.Name = "Standard"
        GridBaseStyle37.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle37.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle38.Name = "Header"
        GridBaseStyle38.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle38.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle38.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle38.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle38.StyleInfo.CellType = "Header"
        GridBaseStyle38.StyleInfo.Font.Bold = True
        GridBaseStyle38.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle38.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle39.Name = "Row Header"
        GridBaseStyle39.StyleInfo.BaseStyle = "Header"
        GridBaseStyle39.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle39.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle40.Name = "Column Header"
        GridBaseStyle40.StyleInfo.BaseStyle = "Header"
        GridBaseStyle40.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_248.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle37, GridBaseStyle38, GridBaseStyle39, GridBaseStyle40})
        Me.Grid_248.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_248.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_248.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_248.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_248, "Grid_248")
        Me.Grid_248.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.None
        Me.Grid_248.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_248.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_248.Name = "Grid_248"
        Me.Grid_248.OptimizeInsertRemoveCells = True
        Me.Grid_248.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_248.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.Grid_248.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.WhenGridActive
        Me.Grid_248.SmartSizeBox = False
        Me.Grid_248.ThemeName = "Office2007Silver"
        Me.Grid_248.ThemesEnabled = True
        Me.Grid_248.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ctrRisultatiCAM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerRisultati)
        Me.Name = "ctrRisultatiCAM"
        Me.SplitContainerRisultati.Panel1.ResumeLayout(False)
        Me.SplitContainerRisultati.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRisultati.ResumeLayout(False)
        Me.Panel_2353.ResumeLayout(False)
        CType(Me.Grid_2353, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_241.ResumeLayout(False)
        CType(Me.Grid_241, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2352.ResumeLayout(False)
        CType(Me.Grid_2352, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2351.ResumeLayout(False)
        CType(Me.Grid_2351, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCalcola.ResumeLayout(False)
        Me.PanelCalcola.PerformLayout()
        Me.Panel_232_Top.ResumeLayout(False)
        CType(Me.Grid_232_Top, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2357.ResumeLayout(False)
        CType(Me.Grid_2357, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_233.ResumeLayout(False)
        CType(Me.Grid_233, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_232.ResumeLayout(False)
        CType(Me.Grid_232, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_BACS.ResumeLayout(False)
        CType(Me.Grid_BACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_248.ResumeLayout(False)
        CType(Me.Grid_248, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents SplitContainerRisultati As System.Windows.Forms.SplitContainer
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private WithEvents Panel_232 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_232 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_2357 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_2357 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_233 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_233 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_232_Top As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_232_Top As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_241 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_241 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblCalcola As System.Windows.Forms.Label
    Private WithEvents PanelCalcola As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Panel_2351 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_2351 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_2352 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_2352 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_2356 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents CtrChart_232_Top As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents CtrChart_241_Riciclo As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents CtrChart_241_Riciclabile As TERMOLOG.Strumenti.Chart.ctrChartJS
    Private WithEvents Panel_BACS As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_BACS As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents PanelVerifiche As DevComponents.DotNetBar.ItemPanel
    Private WithEvents Panel_2353 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_2353 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel_248 As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents Grid_248 As Syncfusion.Windows.Forms.Grid.GridControl

End Class
End Namespace
