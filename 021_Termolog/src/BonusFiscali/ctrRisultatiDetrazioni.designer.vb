Namespace BonusFiscali
Partial Class ctrRisultatiDetrazioni
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultatiDetrazioni))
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
        Dim GridBaseStyle41 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle42 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle43 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle44 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle45 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle46 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle47 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle48 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle49 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle50 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle51 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle52 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle53 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle54 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle55 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle56 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle57 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle58 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle59 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle60 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle61 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle62 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle63 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle64 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle65 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle66 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle67 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle68 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainerRisultati = New System.Windows.Forms.SplitContainer()
        Me.PanelVerifiche = New DevComponents.DotNetBar.ItemPanel()
        Me.PanelCalcola = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.lblCalcola = New System.Windows.Forms.Label()
        Me.Panel_Piemonte = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Piemonte = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Emilia = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Emilia = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_SI = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_SI = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_GenCalore = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_GenCalore = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Comma1a = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Comma1a = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_AreaSerramenti = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_AreaSerramenti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Progetto = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Progetto = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Congruità = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Congruità = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_HprimoT = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_HprimoT = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Muffa = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Muffa = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Detrazioni = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Detrazioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelToolstrip = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.ToolStripVerifiche = New System.Windows.Forms.ToolStrip()
        Me.butDettagli = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butEsporta = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butStampa = New System.Windows.Forms.ToolStripButton()
        Me.Panel_ggl_sh = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_ggl_sh = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Condensa_Int = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Condensa_Int = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Ucredil = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Ucredil = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Condensa_Sup = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Condensa_Sup = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_strutture = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_strutture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_Generatore = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Grid_Generatore = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelNoRisultati = New System.Windows.Forms.Panel()
        Me.lblNoVerifiche = New System.Windows.Forms.Label()
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRisultati.Panel1.SuspendLayout()
        Me.SplitContainerRisultati.Panel2.SuspendLayout()
        Me.SplitContainerRisultati.SuspendLayout()
        Me.PanelCalcola.SuspendLayout()
        Me.Panel_Piemonte.SuspendLayout()
        CType(Me.Grid_Piemonte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Emilia.SuspendLayout()
        CType(Me.Grid_Emilia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_SI.SuspendLayout()
        CType(Me.Grid_SI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_GenCalore.SuspendLayout()
        CType(Me.Grid_GenCalore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Comma1a.SuspendLayout()
        CType(Me.Grid_Comma1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_AreaSerramenti.SuspendLayout()
        CType(Me.Grid_AreaSerramenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Progetto.SuspendLayout()
        CType(Me.Grid_Progetto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Congruità.SuspendLayout()
        CType(Me.Grid_Congruità, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_HprimoT.SuspendLayout()
        CType(Me.Grid_HprimoT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Muffa.SuspendLayout()
        CType(Me.Grid_Muffa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Detrazioni.SuspendLayout()
        CType(Me.Grid_Detrazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolstrip.SuspendLayout()
        Me.ToolStripVerifiche.SuspendLayout()
        Me.Panel_ggl_sh.SuspendLayout()
        CType(Me.Grid_ggl_sh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Condensa_Int.SuspendLayout()
        CType(Me.Grid_Condensa_Int, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Ucredil.SuspendLayout()
        CType(Me.Grid_Ucredil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Condensa_Sup.SuspendLayout()
        CType(Me.Grid_Condensa_Sup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_strutture.SuspendLayout()
        CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Generatore.SuspendLayout()
        CType(Me.Grid_Generatore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNoRisultati.SuspendLayout()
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
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.PanelCalcola)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Piemonte)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Emilia)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_SI)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_GenCalore)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Comma1a)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_AreaSerramenti)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Progetto)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Congruità)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_HprimoT)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Muffa)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Detrazioni)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.PanelToolstrip)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_ggl_sh)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Condensa_Int)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Ucredil)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Condensa_Sup)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_strutture)
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Generatore)
        resources.ApplyResources(Me.SplitContainerRisultati.Panel2, "SplitContainerRisultati.Panel2")
        '
        'PanelVerifiche
        '
        '
        '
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
        'Panel_Piemonte
        '
        resources.ApplyResources(Me.Panel_Piemonte, "Panel_Piemonte")
        Me.Panel_Piemonte.Controls.Add(Me.Grid_Piemonte)
        Me.Panel_Piemonte.Name = "Panel_Piemonte"
        '
        'Grid_Piemonte
        '
        Me.Grid_Piemonte.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Piemonte.AllowDrop = True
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
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Piemonte.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.Grid_Piemonte.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Piemonte.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Piemonte.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Piemonte.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Piemonte, "Grid_Piemonte")
        Me.Grid_Piemonte.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Piemonte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Piemonte.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Piemonte.Name = "Grid_Piemonte"
        Me.Grid_Piemonte.OptimizeInsertRemoveCells = True
        Me.Grid_Piemonte.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Piemonte.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Piemonte.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Piemonte.SmartSizeBox = False
        Me.Grid_Piemonte.ThemeName = "Office2007Silver"
        Me.Grid_Piemonte.ThemesEnabled = True
        Me.Grid_Piemonte.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Emilia
        '
        resources.ApplyResources(Me.Panel_Emilia, "Panel_Emilia")
        Me.Panel_Emilia.Controls.Add(Me.Grid_Emilia)
        Me.Panel_Emilia.Name = "Panel_Emilia"
        '
        'Grid_Emilia
        '
        Me.Grid_Emilia.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Emilia.AllowDrop = True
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
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Emilia.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.Grid_Emilia.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Emilia.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Emilia.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Emilia.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Emilia, "Grid_Emilia")
        Me.Grid_Emilia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Emilia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Emilia.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Emilia.Name = "Grid_Emilia"
        Me.Grid_Emilia.OptimizeInsertRemoveCells = True
        Me.Grid_Emilia.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Emilia.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Emilia.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Emilia.SmartSizeBox = False
        Me.Grid_Emilia.ThemeName = "Office2007Silver"
        Me.Grid_Emilia.ThemesEnabled = True
        Me.Grid_Emilia.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_SI
        '
        resources.ApplyResources(Me.Panel_SI, "Panel_SI")
        Me.Panel_SI.Controls.Add(Me.Grid_SI)
        Me.Panel_SI.Name = "Panel_SI"
        '
        'Grid_SI
        '
        Me.Grid_SI.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_SI.AllowDrop = True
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
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_SI.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.Grid_SI.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_SI.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_SI.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_SI.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_SI, "Grid_SI")
        Me.Grid_SI.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_SI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_SI.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_SI.Name = "Grid_SI"
        Me.Grid_SI.OptimizeInsertRemoveCells = True
        Me.Grid_SI.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_SI.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_SI.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_SI.SmartSizeBox = False
        Me.Grid_SI.ThemeName = "Office2007Silver"
        Me.Grid_SI.ThemesEnabled = True
        Me.Grid_SI.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_GenCalore
        '
        resources.ApplyResources(Me.Panel_GenCalore, "Panel_GenCalore")
        Me.Panel_GenCalore.Controls.Add(Me.Grid_GenCalore)
        Me.Panel_GenCalore.Name = "Panel_GenCalore"
        '
        'Grid_GenCalore
        '
        Me.Grid_GenCalore.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_GenCalore.AllowDrop = True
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
        GridBaseStyle15.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle16.Name = "Column Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_GenCalore.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.Grid_GenCalore.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_GenCalore.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_GenCalore.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_GenCalore.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_GenCalore, "Grid_GenCalore")
        Me.Grid_GenCalore.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_GenCalore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_GenCalore.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_GenCalore.Name = "Grid_GenCalore"
        Me.Grid_GenCalore.OptimizeInsertRemoveCells = True
        Me.Grid_GenCalore.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_GenCalore.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_GenCalore.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_GenCalore.SmartSizeBox = False
        Me.Grid_GenCalore.ThemeName = "Office2007Silver"
        Me.Grid_GenCalore.ThemesEnabled = True
        Me.Grid_GenCalore.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Comma1a
        '
        resources.ApplyResources(Me.Panel_Comma1a, "Panel_Comma1a")
        Me.Panel_Comma1a.Controls.Add(Me.Grid_Comma1a)
        Me.Panel_Comma1a.Name = "Panel_Comma1a"
        '
        'Grid_Comma1a
        '
        Me.Grid_Comma1a.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Comma1a.AllowDrop = True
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
        GridBaseStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle20.Name = "Column Header"
        GridBaseStyle20.StyleInfo.BaseStyle = "Header"
        GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Comma1a.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.Grid_Comma1a.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Comma1a.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Comma1a.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Comma1a.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Comma1a, "Grid_Comma1a")
        Me.Grid_Comma1a.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Comma1a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Comma1a.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Comma1a.Name = "Grid_Comma1a"
        Me.Grid_Comma1a.OptimizeInsertRemoveCells = True
        Me.Grid_Comma1a.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Comma1a.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Comma1a.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Comma1a.SmartSizeBox = False
        Me.Grid_Comma1a.ThemeName = "Office2007Silver"
        Me.Grid_Comma1a.ThemesEnabled = True
        Me.Grid_Comma1a.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_AreaSerramenti
        '
        resources.ApplyResources(Me.Panel_AreaSerramenti, "Panel_AreaSerramenti")
        Me.Panel_AreaSerramenti.Controls.Add(Me.Grid_AreaSerramenti)
        Me.Panel_AreaSerramenti.Name = "Panel_AreaSerramenti"
        '
        'Grid_AreaSerramenti
        '
        Me.Grid_AreaSerramenti.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_AreaSerramenti.AllowDrop = True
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
        GridBaseStyle23.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle24.Name = "Column Header"
        GridBaseStyle24.StyleInfo.BaseStyle = "Header"
        GridBaseStyle24.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_AreaSerramenti.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle21, GridBaseStyle22, GridBaseStyle23, GridBaseStyle24})
        Me.Grid_AreaSerramenti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_AreaSerramenti.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_AreaSerramenti.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_AreaSerramenti.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_AreaSerramenti, "Grid_AreaSerramenti")
        Me.Grid_AreaSerramenti.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_AreaSerramenti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_AreaSerramenti.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_AreaSerramenti.Name = "Grid_AreaSerramenti"
        Me.Grid_AreaSerramenti.OptimizeInsertRemoveCells = True
        Me.Grid_AreaSerramenti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_AreaSerramenti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_AreaSerramenti.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_AreaSerramenti.SmartSizeBox = False
        Me.Grid_AreaSerramenti.ThemeName = "Office2007Silver"
        Me.Grid_AreaSerramenti.ThemesEnabled = True
        Me.Grid_AreaSerramenti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Progetto
        '
        resources.ApplyResources(Me.Panel_Progetto, "Panel_Progetto")
        Me.Panel_Progetto.Controls.Add(Me.Grid_Progetto)
        Me.Panel_Progetto.Name = "Panel_Progetto"
        '
        'Grid_Progetto
        '
        Me.Grid_Progetto.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Progetto.AllowDrop = True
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
        GridBaseStyle27.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle28.Name = "Column Header"
        GridBaseStyle28.StyleInfo.BaseStyle = "Header"
        GridBaseStyle28.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Progetto.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle25, GridBaseStyle26, GridBaseStyle27, GridBaseStyle28})
        Me.Grid_Progetto.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Progetto.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Progetto.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Progetto.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Progetto, "Grid_Progetto")
        Me.Grid_Progetto.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Progetto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Progetto.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Progetto.Name = "Grid_Progetto"
        Me.Grid_Progetto.OptimizeInsertRemoveCells = True
        Me.Grid_Progetto.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Progetto.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Progetto.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Progetto.SmartSizeBox = False
        Me.Grid_Progetto.ThemeName = "Office2007Silver"
        Me.Grid_Progetto.ThemesEnabled = True
        Me.Grid_Progetto.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Congruità
        '
        resources.ApplyResources(Me.Panel_Congruità, "Panel_Congruità")
        Me.Panel_Congruità.Controls.Add(Me.Grid_Congruità)
        Me.Panel_Congruità.Name = "Panel_Congruità"
        '
        'Grid_Congruità
        '
        Me.Grid_Congruità.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Congruità.AllowDrop = True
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
        GridBaseStyle31.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle32.Name = "Column Header"
        GridBaseStyle32.StyleInfo.BaseStyle = "Header"
        GridBaseStyle32.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Congruità.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle29, GridBaseStyle30, GridBaseStyle31, GridBaseStyle32})
        Me.Grid_Congruità.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Congruità.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Congruità.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Congruità.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Congruità, "Grid_Congruità")
        Me.Grid_Congruità.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Congruità.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Congruità.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Congruità.Name = "Grid_Congruità"
        Me.Grid_Congruità.OptimizeInsertRemoveCells = True
        Me.Grid_Congruità.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Congruità.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Congruità.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Congruità.SmartSizeBox = False
        Me.Grid_Congruità.ThemeName = "Office2007Silver"
        Me.Grid_Congruità.ThemesEnabled = True
        Me.Grid_Congruità.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_HprimoT
        '
        resources.ApplyResources(Me.Panel_HprimoT, "Panel_HprimoT")
        Me.Panel_HprimoT.Controls.Add(Me.Grid_HprimoT)
        Me.Panel_HprimoT.Name = "Panel_HprimoT"
        '
        'Grid_HprimoT
        '
        Me.Grid_HprimoT.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_HprimoT.AllowDrop = True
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
        GridBaseStyle35.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle36.Name = "Column Header"
        GridBaseStyle36.StyleInfo.BaseStyle = "Header"
        GridBaseStyle36.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_HprimoT.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle33, GridBaseStyle34, GridBaseStyle35, GridBaseStyle36})
        Me.Grid_HprimoT.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_HprimoT.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_HprimoT.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_HprimoT.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_HprimoT, "Grid_HprimoT")
        Me.Grid_HprimoT.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_HprimoT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_HprimoT.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_HprimoT.Name = "Grid_HprimoT"
        Me.Grid_HprimoT.OptimizeInsertRemoveCells = True
        Me.Grid_HprimoT.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_HprimoT.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_HprimoT.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_HprimoT.SmartSizeBox = False
        Me.Grid_HprimoT.ThemeName = "Office2007Silver"
        Me.Grid_HprimoT.ThemesEnabled = True
        Me.Grid_HprimoT.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Muffa
        '
        resources.ApplyResources(Me.Panel_Muffa, "Panel_Muffa")
        Me.Panel_Muffa.Controls.Add(Me.Grid_Muffa)
        Me.Panel_Muffa.Name = "Panel_Muffa"
        '
        'Grid_Muffa
        '
        Me.Grid_Muffa.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Muffa.AllowDrop = True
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
        GridBaseStyle39.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle40.Name = "Column Header"
        GridBaseStyle40.StyleInfo.BaseStyle = "Header"
        GridBaseStyle40.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Muffa.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle37, GridBaseStyle38, GridBaseStyle39, GridBaseStyle40})
        Me.Grid_Muffa.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Muffa.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Muffa.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Muffa.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Muffa, "Grid_Muffa")
        Me.Grid_Muffa.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Muffa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Muffa.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Muffa.Name = "Grid_Muffa"
        Me.Grid_Muffa.OptimizeInsertRemoveCells = True
        Me.Grid_Muffa.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Muffa.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Muffa.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Muffa.SmartSizeBox = False
        Me.Grid_Muffa.ThemeName = "Office2007Silver"
        Me.Grid_Muffa.ThemesEnabled = True
        Me.Grid_Muffa.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Detrazioni
        '
        resources.ApplyResources(Me.Panel_Detrazioni, "Panel_Detrazioni")
        Me.Panel_Detrazioni.Controls.Add(Me.Grid_Detrazioni)
        Me.Panel_Detrazioni.Name = "Panel_Detrazioni"
        '
        'Grid_Detrazioni
        '
        Me.Grid_Detrazioni.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Detrazioni.AllowDrop = True
        GridBaseStyle41.Name = "Standard"
        GridBaseStyle41.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle41.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle42.Name = "Header"
        GridBaseStyle42.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle42.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle42.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle42.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle42.StyleInfo.CellType = "Header"
        GridBaseStyle42.StyleInfo.Font.Bold = True
        GridBaseStyle42.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle42.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle43.Name = "Row Header"
        GridBaseStyle43.StyleInfo.BaseStyle = "Header"
        GridBaseStyle43.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle43.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle44.Name = "Column Header"
        GridBaseStyle44.StyleInfo.BaseStyle = "Header"
        GridBaseStyle44.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Detrazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle41, GridBaseStyle42, GridBaseStyle43, GridBaseStyle44})
        Me.Grid_Detrazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Detrazioni.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Detrazioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Detrazioni.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Detrazioni, "Grid_Detrazioni")
        Me.Grid_Detrazioni.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Detrazioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Detrazioni.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Detrazioni.Name = "Grid_Detrazioni"
        Me.Grid_Detrazioni.OptimizeInsertRemoveCells = True
        Me.Grid_Detrazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Detrazioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Detrazioni.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Detrazioni.SmartSizeBox = False
        Me.Grid_Detrazioni.ThemeName = "Office2007Silver"
        Me.Grid_Detrazioni.ThemesEnabled = True
        Me.Grid_Detrazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'PanelToolstrip
        '
        resources.ApplyResources(Me.PanelToolstrip, "PanelToolstrip")
        Me.PanelToolstrip.Controls.Add(Me.ToolStripVerifiche)
        Me.PanelToolstrip.Name = "PanelToolstrip"
        '
        'ToolStripVerifiche
        '
        resources.ApplyResources(Me.ToolStripVerifiche, "ToolStripVerifiche")
        Me.ToolStripVerifiche.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripVerifiche.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butDettagli, Me.ToolStripSeparator2, Me.butEsporta, Me.ToolStripSeparator1, Me.butStampa})
        Me.ToolStripVerifiche.Name = "ToolStripVerifiche"
        '
        'butDettagli
        '
        Me.butDettagli.AutoToolTip = False
        resources.ApplyResources(Me.butDettagli, "butDettagli")
        Me.butDettagli.Name = "butDettagli"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'butEsporta
        '
        Me.butEsporta.AutoToolTip = False
        resources.ApplyResources(Me.butEsporta, "butEsporta")
        Me.butEsporta.Name = "butEsporta"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'butStampa
        '
        Me.butStampa.AutoToolTip = False
        resources.ApplyResources(Me.butStampa, "butStampa")
        Me.butStampa.Name = "butStampa"
        '
        'Panel_ggl_sh
        '
        resources.ApplyResources(Me.Panel_ggl_sh, "Panel_ggl_sh")
        Me.Panel_ggl_sh.Controls.Add(Me.Grid_ggl_sh)
        Me.Panel_ggl_sh.Name = "Panel_ggl_sh"
        '
        'Grid_ggl_sh
        '
        Me.Grid_ggl_sh.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_ggl_sh.AllowDrop = True
        GridBaseStyle45.Name = "Standard"
        GridBaseStyle45.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle45.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle46.Name = "Header"
        GridBaseStyle46.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle46.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle46.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle46.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle46.StyleInfo.CellType = "Header"
        GridBaseStyle46.StyleInfo.Font.Bold = True
        GridBaseStyle46.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle46.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle47.Name = "Row Header"
        GridBaseStyle47.StyleInfo.BaseStyle = "Header"
        GridBaseStyle47.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle47.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle48.Name = "Column Header"
        GridBaseStyle48.StyleInfo.BaseStyle = "Header"
        GridBaseStyle48.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_ggl_sh.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle45, GridBaseStyle46, GridBaseStyle47, GridBaseStyle48})
        Me.Grid_ggl_sh.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_ggl_sh.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_ggl_sh.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_ggl_sh.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_ggl_sh, "Grid_ggl_sh")
        Me.Grid_ggl_sh.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_ggl_sh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_ggl_sh.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_ggl_sh.Name = "Grid_ggl_sh"
        Me.Grid_ggl_sh.OptimizeInsertRemoveCells = True
        Me.Grid_ggl_sh.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_ggl_sh.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_ggl_sh.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_ggl_sh.SmartSizeBox = False
        Me.Grid_ggl_sh.ThemeName = "Office2007Silver"
        Me.Grid_ggl_sh.ThemesEnabled = True
        Me.Grid_ggl_sh.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Condensa_Int
        '
        resources.ApplyResources(Me.Panel_Condensa_Int, "Panel_Condensa_Int")
        Me.Panel_Condensa_Int.Controls.Add(Me.Grid_Condensa_Int)
        Me.Panel_Condensa_Int.Name = "Panel_Condensa_Int"
        '
        'Grid_Condensa_Int
        '
        Me.Grid_Condensa_Int.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Condensa_Int.AllowDrop = True
        GridBaseStyle49.Name = "Standard"
        GridBaseStyle49.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle49.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle50.Name = "Header"
        GridBaseStyle50.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle50.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle50.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle50.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle50.StyleInfo.CellType = "Header"
        GridBaseStyle50.StyleInfo.Font.Bold = True
        GridBaseStyle50.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle50.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle51.Name = "Row Header"
        GridBaseStyle51.StyleInfo.BaseStyle = "Header"
        GridBaseStyle51.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle51.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle52.Name = "Column Header"
        GridBaseStyle52.StyleInfo.BaseStyle = "Header"
        GridBaseStyle52.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Condensa_Int.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle49, GridBaseStyle50, GridBaseStyle51, GridBaseStyle52})
        Me.Grid_Condensa_Int.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Condensa_Int.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Condensa_Int.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Condensa_Int.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Condensa_Int, "Grid_Condensa_Int")
        Me.Grid_Condensa_Int.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Condensa_Int.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Condensa_Int.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Condensa_Int.Name = "Grid_Condensa_Int"
        Me.Grid_Condensa_Int.OptimizeInsertRemoveCells = True
        Me.Grid_Condensa_Int.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Condensa_Int.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Condensa_Int.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Condensa_Int.SmartSizeBox = False
        Me.Grid_Condensa_Int.ThemeName = "Office2007Silver"
        Me.Grid_Condensa_Int.ThemesEnabled = True
        Me.Grid_Condensa_Int.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Ucredil
        '
        resources.ApplyResources(Me.Panel_Ucredil, "Panel_Ucredil")
        Me.Panel_Ucredil.Controls.Add(Me.Grid_Ucredil)
        Me.Panel_Ucredil.Name = "Panel_Ucredil"
        '
        'Grid_Ucredil
        '
        Me.Grid_Ucredil.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Ucredil.AllowDrop = True
        GridBaseStyle53.Name = "Standard"
        GridBaseStyle53.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle53.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle54.Name = "Header"
        GridBaseStyle54.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle54.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle54.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle54.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle54.StyleInfo.CellType = "Header"
        GridBaseStyle54.StyleInfo.Font.Bold = True
        GridBaseStyle54.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle54.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle55.Name = "Row Header"
        GridBaseStyle55.StyleInfo.BaseStyle = "Header"
        GridBaseStyle55.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle55.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle56.Name = "Column Header"
        GridBaseStyle56.StyleInfo.BaseStyle = "Header"
        GridBaseStyle56.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Ucredil.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle53, GridBaseStyle54, GridBaseStyle55, GridBaseStyle56})
        Me.Grid_Ucredil.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Ucredil.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Ucredil.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Ucredil.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Ucredil, "Grid_Ucredil")
        Me.Grid_Ucredil.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Ucredil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Ucredil.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Ucredil.Name = "Grid_Ucredil"
        Me.Grid_Ucredil.OptimizeInsertRemoveCells = True
        Me.Grid_Ucredil.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Ucredil.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Ucredil.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Ucredil.SmartSizeBox = False
        Me.Grid_Ucredil.ThemeName = "Office2007Silver"
        Me.Grid_Ucredil.ThemesEnabled = True
        Me.Grid_Ucredil.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Condensa_Sup
        '
        resources.ApplyResources(Me.Panel_Condensa_Sup, "Panel_Condensa_Sup")
        Me.Panel_Condensa_Sup.Controls.Add(Me.Grid_Condensa_Sup)
        Me.Panel_Condensa_Sup.Name = "Panel_Condensa_Sup"
        '
        'Grid_Condensa_Sup
        '
        Me.Grid_Condensa_Sup.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Condensa_Sup.AllowDrop = True
        GridBaseStyle57.Name = "Standard"
        GridBaseStyle57.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle57.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle58.Name = "Header"
        GridBaseStyle58.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle58.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle58.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle58.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle58.StyleInfo.CellType = "Header"
        GridBaseStyle58.StyleInfo.Font.Bold = True
        GridBaseStyle58.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle58.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle59.Name = "Row Header"
        GridBaseStyle59.StyleInfo.BaseStyle = "Header"
        GridBaseStyle59.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle59.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle60.Name = "Column Header"
        GridBaseStyle60.StyleInfo.BaseStyle = "Header"
        GridBaseStyle60.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Condensa_Sup.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle57, GridBaseStyle58, GridBaseStyle59, GridBaseStyle60})
        Me.Grid_Condensa_Sup.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Condensa_Sup.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Condensa_Sup.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Condensa_Sup.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Condensa_Sup, "Grid_Condensa_Sup")
        Me.Grid_Condensa_Sup.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Condensa_Sup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Condensa_Sup.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Condensa_Sup.Name = "Grid_Condensa_Sup"
        Me.Grid_Condensa_Sup.OptimizeInsertRemoveCells = True
        Me.Grid_Condensa_Sup.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Condensa_Sup.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Condensa_Sup.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Condensa_Sup.SmartSizeBox = False
        Me.Grid_Condensa_Sup.ThemeName = "Office2007Silver"
        Me.Grid_Condensa_Sup.ThemesEnabled = True
        Me.Grid_Condensa_Sup.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_strutture
        '
        resources.ApplyResources(Me.Panel_strutture, "Panel_strutture")
        Me.Panel_strutture.Controls.Add(Me.Grid_strutture)
        Me.Panel_strutture.Name = "Panel_strutture"
        '
        'Grid_strutture
        '
        Me.Grid_strutture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_strutture.AllowDrop = True
        GridBaseStyle61.Name = "Standard"
        GridBaseStyle61.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle61.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle62.Name = "Header"
        GridBaseStyle62.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle62.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle62.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle62.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle62.StyleInfo.CellType = "Header"
        GridBaseStyle62.StyleInfo.Font.Bold = True
        GridBaseStyle62.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle62.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle63.Name = "Row Header"
        GridBaseStyle63.StyleInfo.BaseStyle = "Header"
        GridBaseStyle63.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle63.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle64.Name = "Column Header"
        GridBaseStyle64.StyleInfo.BaseStyle = "Header"
        GridBaseStyle64.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_strutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle61, GridBaseStyle62, GridBaseStyle63, GridBaseStyle64})
        Me.Grid_strutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_strutture.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_strutture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_strutture.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_strutture, "Grid_strutture")
        Me.Grid_strutture.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_strutture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_strutture.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_strutture.Name = "Grid_strutture"
        Me.Grid_strutture.OptimizeInsertRemoveCells = True
        Me.Grid_strutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_strutture.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_strutture.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_strutture.SmartSizeBox = False
        Me.Grid_strutture.ThemeName = "Office2007Silver"
        Me.Grid_strutture.ThemesEnabled = True
        Me.Grid_strutture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_Generatore
        '
        resources.ApplyResources(Me.Panel_Generatore, "Panel_Generatore")
        Me.Panel_Generatore.Controls.Add(Me.Grid_Generatore)
        Me.Panel_Generatore.Name = "Panel_Generatore"
        '
        'Grid_Generatore
        '
        Me.Grid_Generatore.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollListAccelerateWheelScroll
        Me.Grid_Generatore.AllowDrop = True
        GridBaseStyle65.Name = "Standard"
        GridBaseStyle65.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle65.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle66.Name = "Header"
        GridBaseStyle66.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle66.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle66.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle66.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle66.StyleInfo.CellType = "Header"
        GridBaseStyle66.StyleInfo.Font.Bold = True
        GridBaseStyle66.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle66.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle67.Name = "Row Header"
        GridBaseStyle67.StyleInfo.BaseStyle = "Header"
        GridBaseStyle67.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle67.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle68.Name = "Column Header"
        GridBaseStyle68.StyleInfo.BaseStyle = "Header"
        GridBaseStyle68.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Generatore.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle65, GridBaseStyle66, GridBaseStyle67, GridBaseStyle68})
        Me.Grid_Generatore.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Generatore.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Generatore.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Generatore.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Generatore, "Grid_Generatore")
        Me.Grid_Generatore.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_Generatore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Generatore.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Generatore.Name = "Grid_Generatore"
        Me.Grid_Generatore.OptimizeInsertRemoveCells = True
        Me.Grid_Generatore.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Generatore.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Grid_Generatore.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Generatore.SmartSizeBox = False
        Me.Grid_Generatore.ThemeName = "Office2007Silver"
        Me.Grid_Generatore.ThemesEnabled = True
        Me.Grid_Generatore.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'PanelNoRisultati
        '
        Me.PanelNoRisultati.Controls.Add(Me.lblNoVerifiche)
        resources.ApplyResources(Me.PanelNoRisultati, "PanelNoRisultati")
        Me.PanelNoRisultati.Name = "PanelNoRisultati"
        '
        'lblNoVerifiche
        '
        resources.ApplyResources(Me.lblNoVerifiche, "lblNoVerifiche")
        Me.lblNoVerifiche.Name = "lblNoVerifiche"
        '
        'ctrRisultatiDetrazioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerRisultati)
        Me.Controls.Add(Me.PanelNoRisultati)
        Me.Name = "ctrRisultatiDetrazioni"
        Me.SplitContainerRisultati.Panel1.ResumeLayout(False)
        Me.SplitContainerRisultati.Panel2.ResumeLayout(False)
        Me.SplitContainerRisultati.Panel2.PerformLayout()
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRisultati.ResumeLayout(False)
        Me.PanelCalcola.ResumeLayout(False)
        Me.PanelCalcola.PerformLayout()
        Me.Panel_Piemonte.ResumeLayout(False)
        CType(Me.Grid_Piemonte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Emilia.ResumeLayout(False)
        CType(Me.Grid_Emilia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_SI.ResumeLayout(False)
        CType(Me.Grid_SI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_GenCalore.ResumeLayout(False)
        CType(Me.Grid_GenCalore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Comma1a.ResumeLayout(False)
        CType(Me.Grid_Comma1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_AreaSerramenti.ResumeLayout(False)
        CType(Me.Grid_AreaSerramenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Progetto.ResumeLayout(False)
        CType(Me.Grid_Progetto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Congruità.ResumeLayout(False)
        CType(Me.Grid_Congruità, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_HprimoT.ResumeLayout(False)
        CType(Me.Grid_HprimoT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Muffa.ResumeLayout(False)
        CType(Me.Grid_Muffa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Detrazioni.ResumeLayout(False)
        CType(Me.Grid_Detrazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolstrip.ResumeLayout(False)
        Me.PanelToolstrip.PerformLayout()
        Me.ToolStripVerifiche.ResumeLayout(False)
        Me.ToolStripVerifiche.PerformLayout()
        Me.Panel_ggl_sh.ResumeLayout(False)
        CType(Me.Grid_ggl_sh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Condensa_Int.ResumeLayout(False)
        CType(Me.Grid_Condensa_Int, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Ucredil.ResumeLayout(False)
        CType(Me.Grid_Ucredil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Condensa_Sup.ResumeLayout(False)
        CType(Me.Grid_Condensa_Sup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_strutture.ResumeLayout(False)
        CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Generatore.ResumeLayout(False)
        CType(Me.Grid_Generatore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNoRisultati.ResumeLayout(False)
        Me.PanelNoRisultati.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
