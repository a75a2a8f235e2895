Namespace VerificheDiLegge
    Partial Class ctrRisultatiVerifiche
        Inherits UserControl
        Implements IRisultatiVerifiche

        'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
        'Può essere modificata in Progettazione Windows Form.  
        'Non modificarla mediante l'editor del codice.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultatiVerifiche))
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
            Dim GridBaseStyle69 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle70 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle71 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle72 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle73 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle74 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle75 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Dim GridBaseStyle76 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
            Me.SplitContainerRisultati = New System.Windows.Forms.SplitContainer()
            Me.PanelVerifiche = New DevComponents.DotNetBar.ItemPanel()
            Me.PanelCalcola = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.lblCalcola = New System.Windows.Forms.Label()
            Me.Panel_Dlgs28 = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Dlgs28 = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Eta = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Eta = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Ep = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Ep = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_ASoleEst = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_ASoleEst = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Partizioni = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Partizioni = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Congruità = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Congruità = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_HprimoT = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_HprimoT = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Muffa = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Muffa = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Inerzia_Termica = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Inerzia_Termica = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_ggl_sh = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_ggl_sh = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Ucredil = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Ucredil = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Condensa = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Condensa = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_strutture = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_strutture = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Generatore = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Generatore = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_DGP162 = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_DGP162 = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Emilia = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Emilia = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Piemonte = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Piemonte = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Rinnovabili = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Rinnovabili = New Syncfusion.Windows.Forms.Grid.GridControl()
            Me.Panel_Dlgs199 = New RensaTra.Controlli.PanelNoScrollOnFocus()
            Me.Grid_Dlgs199 = New Syncfusion.Windows.Forms.Grid.GridControl()
            CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SplitContainerRisultati.Panel1.SuspendLayout()
            Me.SplitContainerRisultati.Panel2.SuspendLayout()
            Me.SplitContainerRisultati.SuspendLayout()
            Me.PanelCalcola.SuspendLayout()
            Me.Panel_Dlgs28.SuspendLayout()
            CType(Me.Grid_Dlgs28, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Eta.SuspendLayout()
            CType(Me.Grid_Eta, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Ep.SuspendLayout()
            CType(Me.Grid_Ep, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_ASoleEst.SuspendLayout()
            CType(Me.Grid_ASoleEst, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Partizioni.SuspendLayout()
            CType(Me.Grid_Partizioni, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Congruità.SuspendLayout()
            CType(Me.Grid_Congruità, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_HprimoT.SuspendLayout()
            CType(Me.Grid_HprimoT, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Muffa.SuspendLayout()
            CType(Me.Grid_Muffa, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Inerzia_Termica.SuspendLayout()
            CType(Me.Grid_Inerzia_Termica, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_ggl_sh.SuspendLayout()
            CType(Me.Grid_ggl_sh, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Ucredil.SuspendLayout()
            CType(Me.Grid_Ucredil, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Condensa.SuspendLayout()
            CType(Me.Grid_Condensa, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_strutture.SuspendLayout()
            CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Generatore.SuspendLayout()
            CType(Me.Grid_Generatore, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_DGP162.SuspendLayout()
            CType(Me.Grid_DGP162, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Emilia.SuspendLayout()
            CType(Me.Grid_Emilia, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Piemonte.SuspendLayout()
            CType(Me.Grid_Piemonte, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Rinnovabili.SuspendLayout()
            CType(Me.Grid_Rinnovabili, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel_Dlgs199.SuspendLayout()
            CType(Me.Grid_Dlgs199, System.ComponentModel.ISupportInitialize).BeginInit()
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
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Dlgs199)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Dlgs28)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Eta)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Ep)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_ASoleEst)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Partizioni)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Congruità)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_HprimoT)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Muffa)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Inerzia_Termica)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_ggl_sh)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Ucredil)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Condensa)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_strutture)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Generatore)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_DGP162)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Emilia)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Piemonte)
            Me.SplitContainerRisultati.Panel2.Controls.Add(Me.Panel_Rinnovabili)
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
            Me.PanelVerifiche.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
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
            'Panel_Dlgs28
            '
            resources.ApplyResources(Me.Panel_Dlgs28, "Panel_Dlgs28")
            Me.Panel_Dlgs28.Controls.Add(Me.Grid_Dlgs28)
            Me.Panel_Dlgs28.Name = "Panel_Dlgs28"
            '
            'Grid_Dlgs28
            '
            Me.Grid_Dlgs28.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Dlgs28.AllowDrop = True
            GridBaseStyle1.Name = "Header"
            GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle1.StyleInfo.CellType = "Header"
            GridBaseStyle1.StyleInfo.Font.Bold = True
            GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle2.Name = "Standard"
            GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle3.Name = "Column Header"
            GridBaseStyle3.StyleInfo.BaseStyle = "Header"
            GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle4.Name = "Row Header"
            GridBaseStyle4.StyleInfo.BaseStyle = "Header"
            GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Dlgs28.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
            Me.Grid_Dlgs28.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Dlgs28.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Dlgs28.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Dlgs28.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Dlgs28, "Grid_Dlgs28")
            Me.Grid_Dlgs28.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Dlgs28.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Dlgs28.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Dlgs28.Name = "Grid_Dlgs28"
            Me.Grid_Dlgs28.OptimizeInsertRemoveCells = True
            Me.Grid_Dlgs28.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Dlgs28.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Dlgs28.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Dlgs28.SmartSizeBox = False
            Me.Grid_Dlgs28.ThemeName = "Office2007Silver"
            Me.Grid_Dlgs28.ThemesEnabled = True
            Me.Grid_Dlgs28.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Eta
            '
            resources.ApplyResources(Me.Panel_Eta, "Panel_Eta")
            Me.Panel_Eta.Controls.Add(Me.Grid_Eta)
            Me.Panel_Eta.Name = "Panel_Eta"
            '
            'Grid_Eta
            '
            Me.Grid_Eta.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Eta.AllowDrop = True
            GridBaseStyle5.Name = "Header"
            GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle5.StyleInfo.CellType = "Header"
            GridBaseStyle5.StyleInfo.Font.Bold = True
            GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle6.Name = "Standard"
            GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle7.Name = "Column Header"
            GridBaseStyle7.StyleInfo.BaseStyle = "Header"
            GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle8.Name = "Row Header"
            GridBaseStyle8.StyleInfo.BaseStyle = "Header"
            GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Eta.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
            Me.Grid_Eta.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Eta.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Eta.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Eta.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Eta, "Grid_Eta")
            Me.Grid_Eta.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Eta.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Eta.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Eta.Name = "Grid_Eta"
            Me.Grid_Eta.OptimizeInsertRemoveCells = True
            Me.Grid_Eta.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Eta.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Eta.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Eta.SmartSizeBox = False
            Me.Grid_Eta.ThemeName = "Office2007Silver"
            Me.Grid_Eta.ThemesEnabled = True
            Me.Grid_Eta.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Ep
            '
            resources.ApplyResources(Me.Panel_Ep, "Panel_Ep")
            Me.Panel_Ep.Controls.Add(Me.Grid_Ep)
            Me.Panel_Ep.Name = "Panel_Ep"
            '
            'Grid_Ep
            '
            Me.Grid_Ep.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Ep.AllowDrop = True
            GridBaseStyle9.Name = "Header"
            GridBaseStyle9.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle9.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle9.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle9.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle9.StyleInfo.CellType = "Header"
            GridBaseStyle9.StyleInfo.Font.Bold = True
            GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle9.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle10.Name = "Standard"
            GridBaseStyle10.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle11.Name = "Column Header"
            GridBaseStyle11.StyleInfo.BaseStyle = "Header"
            GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle12.Name = "Row Header"
            GridBaseStyle12.StyleInfo.BaseStyle = "Header"
            GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Ep.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
            Me.Grid_Ep.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Ep.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Ep.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Ep.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Ep, "Grid_Ep")
            Me.Grid_Ep.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Ep.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Ep.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Ep.Name = "Grid_Ep"
            Me.Grid_Ep.OptimizeInsertRemoveCells = True
            Me.Grid_Ep.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Ep.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Ep.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Ep.SmartSizeBox = False
            Me.Grid_Ep.ThemeName = "Office2007Silver"
            Me.Grid_Ep.ThemesEnabled = True
            Me.Grid_Ep.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_ASoleEst
            '
            resources.ApplyResources(Me.Panel_ASoleEst, "Panel_ASoleEst")
            Me.Panel_ASoleEst.Controls.Add(Me.Grid_ASoleEst)
            Me.Panel_ASoleEst.Name = "Panel_ASoleEst"
            '
            'Grid_ASoleEst
            '
            Me.Grid_ASoleEst.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_ASoleEst.AllowDrop = True
            GridBaseStyle13.Name = "Header"
            GridBaseStyle13.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle13.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle13.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle13.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle13.StyleInfo.CellType = "Header"
            GridBaseStyle13.StyleInfo.Font.Bold = True
            GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle13.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle14.Name = "Standard"
            GridBaseStyle14.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle15.Name = "Column Header"
            GridBaseStyle15.StyleInfo.BaseStyle = "Header"
            GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle16.Name = "Row Header"
            GridBaseStyle16.StyleInfo.BaseStyle = "Header"
            GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle16.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_ASoleEst.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
            Me.Grid_ASoleEst.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_ASoleEst.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_ASoleEst.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_ASoleEst.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_ASoleEst, "Grid_ASoleEst")
            Me.Grid_ASoleEst.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_ASoleEst.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_ASoleEst.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_ASoleEst.Name = "Grid_ASoleEst"
            Me.Grid_ASoleEst.OptimizeInsertRemoveCells = True
            Me.Grid_ASoleEst.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_ASoleEst.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_ASoleEst.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_ASoleEst.SmartSizeBox = False
            Me.Grid_ASoleEst.ThemeName = "Office2007Silver"
            Me.Grid_ASoleEst.ThemesEnabled = True
            Me.Grid_ASoleEst.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Partizioni
            '
            resources.ApplyResources(Me.Panel_Partizioni, "Panel_Partizioni")
            Me.Panel_Partizioni.Controls.Add(Me.Grid_Partizioni)
            Me.Panel_Partizioni.Name = "Panel_Partizioni"
            '
            'Grid_Partizioni
            '
            Me.Grid_Partizioni.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Partizioni.AllowDrop = True
            GridBaseStyle17.Name = "Header"
            GridBaseStyle17.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle17.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle17.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle17.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle17.StyleInfo.CellType = "Header"
            GridBaseStyle17.StyleInfo.Font.Bold = True
            GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle17.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle18.Name = "Standard"
            GridBaseStyle18.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle18.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle19.Name = "Column Header"
            GridBaseStyle19.StyleInfo.BaseStyle = "Header"
            GridBaseStyle19.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle20.Name = "Row Header"
            GridBaseStyle20.StyleInfo.BaseStyle = "Header"
            GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle20.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Partizioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
            Me.Grid_Partizioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Partizioni.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Partizioni.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Partizioni.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Partizioni, "Grid_Partizioni")
            Me.Grid_Partizioni.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Partizioni.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Partizioni.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Partizioni.Name = "Grid_Partizioni"
            Me.Grid_Partizioni.OptimizeInsertRemoveCells = True
            Me.Grid_Partizioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Partizioni.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Partizioni.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Partizioni.SmartSizeBox = False
            Me.Grid_Partizioni.ThemeName = "Office2007Silver"
            Me.Grid_Partizioni.ThemesEnabled = True
            Me.Grid_Partizioni.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Congruità
            '
            resources.ApplyResources(Me.Panel_Congruità, "Panel_Congruità")
            Me.Panel_Congruità.Controls.Add(Me.Grid_Congruità)
            Me.Panel_Congruità.Name = "Panel_Congruità"
            '
            'Grid_Congruità
            '
            Me.Grid_Congruità.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Congruità.AllowDrop = True
            GridBaseStyle21.Name = "Header"
            GridBaseStyle21.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle21.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle21.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle21.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle21.StyleInfo.CellType = "Header"
            GridBaseStyle21.StyleInfo.Font.Bold = True
            GridBaseStyle21.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle21.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle22.Name = "Standard"
            GridBaseStyle22.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle22.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle23.Name = "Column Header"
            GridBaseStyle23.StyleInfo.BaseStyle = "Header"
            GridBaseStyle23.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle24.Name = "Row Header"
            GridBaseStyle24.StyleInfo.BaseStyle = "Header"
            GridBaseStyle24.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle24.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Congruità.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle21, GridBaseStyle22, GridBaseStyle23, GridBaseStyle24})
            Me.Grid_Congruità.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Congruità.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Congruità.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Congruità.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Congruità, "Grid_Congruità")
            Me.Grid_Congruità.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Congruità.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Congruità.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Congruità.Name = "Grid_Congruità"
            Me.Grid_Congruità.OptimizeInsertRemoveCells = True
            Me.Grid_Congruità.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Congruità.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Congruità.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Congruità.SmartSizeBox = False
            Me.Grid_Congruità.ThemeName = "Office2007Silver"
            Me.Grid_Congruità.ThemesEnabled = True
            Me.Grid_Congruità.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_HprimoT
            '
            resources.ApplyResources(Me.Panel_HprimoT, "Panel_HprimoT")
            Me.Panel_HprimoT.Controls.Add(Me.Grid_HprimoT)
            Me.Panel_HprimoT.Name = "Panel_HprimoT"
            '
            'Grid_HprimoT
            '
            Me.Grid_HprimoT.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_HprimoT.AllowDrop = True
            GridBaseStyle25.Name = "Header"
            GridBaseStyle25.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle25.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle25.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle25.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle25.StyleInfo.CellType = "Header"
            GridBaseStyle25.StyleInfo.Font.Bold = True
            GridBaseStyle25.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle25.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle26.Name = "Standard"
            GridBaseStyle26.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle26.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle27.Name = "Column Header"
            GridBaseStyle27.StyleInfo.BaseStyle = "Header"
            GridBaseStyle27.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle28.Name = "Row Header"
            GridBaseStyle28.StyleInfo.BaseStyle = "Header"
            GridBaseStyle28.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle28.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_HprimoT.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle25, GridBaseStyle26, GridBaseStyle27, GridBaseStyle28})
            Me.Grid_HprimoT.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_HprimoT.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_HprimoT.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_HprimoT.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_HprimoT, "Grid_HprimoT")
            Me.Grid_HprimoT.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_HprimoT.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_HprimoT.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_HprimoT.Name = "Grid_HprimoT"
            Me.Grid_HprimoT.OptimizeInsertRemoveCells = True
            Me.Grid_HprimoT.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_HprimoT.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_HprimoT.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_HprimoT.SmartSizeBox = False
            Me.Grid_HprimoT.ThemeName = "Office2007Silver"
            Me.Grid_HprimoT.ThemesEnabled = True
            Me.Grid_HprimoT.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Muffa
            '
            resources.ApplyResources(Me.Panel_Muffa, "Panel_Muffa")
            Me.Panel_Muffa.Controls.Add(Me.Grid_Muffa)
            Me.Panel_Muffa.Name = "Panel_Muffa"
            '
            'Grid_Muffa
            '
            Me.Grid_Muffa.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Muffa.AllowDrop = True
            GridBaseStyle29.Name = "Header"
            GridBaseStyle29.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle29.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle29.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle29.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle29.StyleInfo.CellType = "Header"
            GridBaseStyle29.StyleInfo.Font.Bold = True
            GridBaseStyle29.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle29.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle30.Name = "Standard"
            GridBaseStyle30.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle30.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle31.Name = "Column Header"
            GridBaseStyle31.StyleInfo.BaseStyle = "Header"
            GridBaseStyle31.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle32.Name = "Row Header"
            GridBaseStyle32.StyleInfo.BaseStyle = "Header"
            GridBaseStyle32.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle32.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Muffa.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle29, GridBaseStyle30, GridBaseStyle31, GridBaseStyle32})
            Me.Grid_Muffa.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Muffa.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Muffa.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Muffa.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Muffa, "Grid_Muffa")
            Me.Grid_Muffa.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Muffa.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Muffa.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Muffa.Name = "Grid_Muffa"
            Me.Grid_Muffa.OptimizeInsertRemoveCells = True
            Me.Grid_Muffa.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Muffa.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Muffa.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Muffa.SmartSizeBox = False
            Me.Grid_Muffa.ThemeName = "Office2007Silver"
            Me.Grid_Muffa.ThemesEnabled = True
            Me.Grid_Muffa.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Inerzia_Termica
            '
            resources.ApplyResources(Me.Panel_Inerzia_Termica, "Panel_Inerzia_Termica")
            Me.Panel_Inerzia_Termica.Controls.Add(Me.Grid_Inerzia_Termica)
            Me.Panel_Inerzia_Termica.Name = "Panel_Inerzia_Termica"
            '
            'Grid_Inerzia_Termica
            '
            Me.Grid_Inerzia_Termica.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Inerzia_Termica.AllowDrop = True
            GridBaseStyle33.Name = "Header"
            GridBaseStyle33.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle33.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle33.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle33.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle33.StyleInfo.CellType = "Header"
            GridBaseStyle33.StyleInfo.Font.Bold = True
            GridBaseStyle33.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle33.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle34.Name = "Standard"
            GridBaseStyle34.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle34.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle35.Name = "Column Header"
            GridBaseStyle35.StyleInfo.BaseStyle = "Header"
            GridBaseStyle35.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle36.Name = "Row Header"
            GridBaseStyle36.StyleInfo.BaseStyle = "Header"
            GridBaseStyle36.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle36.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Inerzia_Termica.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle33, GridBaseStyle34, GridBaseStyle35, GridBaseStyle36})
            Me.Grid_Inerzia_Termica.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Inerzia_Termica.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Inerzia_Termica.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Inerzia_Termica.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Inerzia_Termica, "Grid_Inerzia_Termica")
            Me.Grid_Inerzia_Termica.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Inerzia_Termica.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Inerzia_Termica.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Inerzia_Termica.Name = "Grid_Inerzia_Termica"
            Me.Grid_Inerzia_Termica.OptimizeInsertRemoveCells = True
            Me.Grid_Inerzia_Termica.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Inerzia_Termica.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Inerzia_Termica.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Inerzia_Termica.SmartSizeBox = False
            Me.Grid_Inerzia_Termica.ThemeName = "Office2007Silver"
            Me.Grid_Inerzia_Termica.ThemesEnabled = True
            Me.Grid_Inerzia_Termica.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_ggl_sh
            '
            resources.ApplyResources(Me.Panel_ggl_sh, "Panel_ggl_sh")
            Me.Panel_ggl_sh.Controls.Add(Me.Grid_ggl_sh)
            Me.Panel_ggl_sh.Name = "Panel_ggl_sh"
            '
            'Grid_ggl_sh
            '
            Me.Grid_ggl_sh.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_ggl_sh.AllowDrop = True
            GridBaseStyle37.Name = "Header"
            GridBaseStyle37.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle37.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle37.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle37.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle37.StyleInfo.CellType = "Header"
            GridBaseStyle37.StyleInfo.Font.Bold = True
            GridBaseStyle37.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle37.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle38.Name = "Standard"
            GridBaseStyle38.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle38.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle39.Name = "Column Header"
            GridBaseStyle39.StyleInfo.BaseStyle = "Header"
            GridBaseStyle39.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle40.Name = "Row Header"
            GridBaseStyle40.StyleInfo.BaseStyle = "Header"
            GridBaseStyle40.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle40.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_ggl_sh.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle37, GridBaseStyle38, GridBaseStyle39, GridBaseStyle40})
            Me.Grid_ggl_sh.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_ggl_sh.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_ggl_sh.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_ggl_sh.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_ggl_sh, "Grid_ggl_sh")
            Me.Grid_ggl_sh.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_ggl_sh.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_ggl_sh.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_ggl_sh.Name = "Grid_ggl_sh"
            Me.Grid_ggl_sh.OptimizeInsertRemoveCells = True
            Me.Grid_ggl_sh.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_ggl_sh.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_ggl_sh.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_ggl_sh.SmartSizeBox = False
            Me.Grid_ggl_sh.ThemeName = "Office2007Silver"
            Me.Grid_ggl_sh.ThemesEnabled = True
            Me.Grid_ggl_sh.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Ucredil
            '
            resources.ApplyResources(Me.Panel_Ucredil, "Panel_Ucredil")
            Me.Panel_Ucredil.Controls.Add(Me.Grid_Ucredil)
            Me.Panel_Ucredil.Name = "Panel_Ucredil"
            '
            'Grid_Ucredil
            '
            Me.Grid_Ucredil.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Ucredil.AllowDrop = True
            GridBaseStyle41.Name = "Header"
            GridBaseStyle41.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle41.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle41.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle41.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle41.StyleInfo.CellType = "Header"
            GridBaseStyle41.StyleInfo.Font.Bold = True
            GridBaseStyle41.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle41.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle42.Name = "Standard"
            GridBaseStyle42.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle42.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle43.Name = "Column Header"
            GridBaseStyle43.StyleInfo.BaseStyle = "Header"
            GridBaseStyle43.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle44.Name = "Row Header"
            GridBaseStyle44.StyleInfo.BaseStyle = "Header"
            GridBaseStyle44.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle44.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Ucredil.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle41, GridBaseStyle42, GridBaseStyle43, GridBaseStyle44})
            Me.Grid_Ucredil.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Ucredil.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Ucredil.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Ucredil.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Ucredil, "Grid_Ucredil")
            Me.Grid_Ucredil.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Ucredil.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Ucredil.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Ucredil.Name = "Grid_Ucredil"
            Me.Grid_Ucredil.OptimizeInsertRemoveCells = True
            Me.Grid_Ucredil.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Ucredil.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Ucredil.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Ucredil.SmartSizeBox = False
            Me.Grid_Ucredil.ThemeName = "Office2007Silver"
            Me.Grid_Ucredil.ThemesEnabled = True
            Me.Grid_Ucredil.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Condensa
            '
            resources.ApplyResources(Me.Panel_Condensa, "Panel_Condensa")
            Me.Panel_Condensa.Controls.Add(Me.Grid_Condensa)
            Me.Panel_Condensa.Name = "Panel_Condensa"
            '
            'Grid_Condensa
            '
            Me.Grid_Condensa.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Condensa.AllowDrop = True
            GridBaseStyle45.Name = "Header"
            GridBaseStyle45.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle45.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle45.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle45.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle45.StyleInfo.CellType = "Header"
            GridBaseStyle45.StyleInfo.Font.Bold = True
            GridBaseStyle45.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle45.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle46.Name = "Standard"
            GridBaseStyle46.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle46.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle47.Name = "Column Header"
            GridBaseStyle47.StyleInfo.BaseStyle = "Header"
            GridBaseStyle47.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle48.Name = "Row Header"
            GridBaseStyle48.StyleInfo.BaseStyle = "Header"
            GridBaseStyle48.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle48.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Condensa.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle45, GridBaseStyle46, GridBaseStyle47, GridBaseStyle48})
            Me.Grid_Condensa.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Condensa.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Condensa.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Condensa.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Condensa, "Grid_Condensa")
            Me.Grid_Condensa.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Condensa.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Condensa.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Condensa.Name = "Grid_Condensa"
            Me.Grid_Condensa.OptimizeInsertRemoveCells = True
            Me.Grid_Condensa.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Condensa.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Condensa.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Condensa.SmartSizeBox = False
            Me.Grid_Condensa.ThemeName = "Office2007Silver"
            Me.Grid_Condensa.ThemesEnabled = True
            Me.Grid_Condensa.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_strutture
            '
            resources.ApplyResources(Me.Panel_strutture, "Panel_strutture")
            Me.Panel_strutture.Controls.Add(Me.Grid_strutture)
            Me.Panel_strutture.Name = "Panel_strutture"
            '
            'Grid_strutture
            '
            Me.Grid_strutture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_strutture.AllowDrop = True
            GridBaseStyle49.Name = "Header"
            GridBaseStyle49.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle49.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle49.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle49.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle49.StyleInfo.CellType = "Header"
            GridBaseStyle49.StyleInfo.Font.Bold = True
            GridBaseStyle49.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle49.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle50.Name = "Standard"
            GridBaseStyle50.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle50.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle51.Name = "Column Header"
            GridBaseStyle51.StyleInfo.BaseStyle = "Header"
            GridBaseStyle51.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle52.Name = "Row Header"
            GridBaseStyle52.StyleInfo.BaseStyle = "Header"
            GridBaseStyle52.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle52.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_strutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle49, GridBaseStyle50, GridBaseStyle51, GridBaseStyle52})
            Me.Grid_strutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_strutture.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_strutture.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_strutture.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_strutture, "Grid_strutture")
            Me.Grid_strutture.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_strutture.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_strutture.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_strutture.Name = "Grid_strutture"
            Me.Grid_strutture.OptimizeInsertRemoveCells = True
            Me.Grid_strutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_strutture.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_strutture.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_strutture.SmartSizeBox = False
            Me.Grid_strutture.ThemeName = "Office2007Silver"
            Me.Grid_strutture.ThemesEnabled = True
            Me.Grid_strutture.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Generatore
            '
            resources.ApplyResources(Me.Panel_Generatore, "Panel_Generatore")
            Me.Panel_Generatore.Controls.Add(Me.Grid_Generatore)
            Me.Panel_Generatore.Name = "Panel_Generatore"
            '
            'Grid_Generatore
            '
            Me.Grid_Generatore.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Generatore.AllowDrop = True
            GridBaseStyle53.Name = "Header"
            GridBaseStyle53.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle53.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle53.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle53.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle53.StyleInfo.CellType = "Header"
            GridBaseStyle53.StyleInfo.Font.Bold = True
            GridBaseStyle53.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle53.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle54.Name = "Standard"
            GridBaseStyle54.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle54.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle55.Name = "Column Header"
            GridBaseStyle55.StyleInfo.BaseStyle = "Header"
            GridBaseStyle55.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle56.Name = "Row Header"
            GridBaseStyle56.StyleInfo.BaseStyle = "Header"
            GridBaseStyle56.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle56.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Generatore.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle53, GridBaseStyle54, GridBaseStyle55, GridBaseStyle56})
            Me.Grid_Generatore.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Generatore.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Generatore.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Generatore.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Generatore, "Grid_Generatore")
            Me.Grid_Generatore.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Generatore.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Generatore.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Generatore.Name = "Grid_Generatore"
            Me.Grid_Generatore.OptimizeInsertRemoveCells = True
            Me.Grid_Generatore.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Generatore.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Generatore.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Generatore.SmartSizeBox = False
            Me.Grid_Generatore.ThemeName = "Office2007Silver"
            Me.Grid_Generatore.ThemesEnabled = True
            Me.Grid_Generatore.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_DGP162
            '
            resources.ApplyResources(Me.Panel_DGP162, "Panel_DGP162")
            Me.Panel_DGP162.Controls.Add(Me.Grid_DGP162)
            Me.Panel_DGP162.Name = "Panel_DGP162"
            '
            'Grid_DGP162
            '
            Me.Grid_DGP162.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_DGP162.AllowDrop = True
            GridBaseStyle57.Name = "Header"
            GridBaseStyle57.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle57.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle57.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle57.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle57.StyleInfo.CellType = "Header"
            GridBaseStyle57.StyleInfo.Font.Bold = True
            GridBaseStyle57.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle57.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle58.Name = "Standard"
            GridBaseStyle58.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle58.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle59.Name = "Column Header"
            GridBaseStyle59.StyleInfo.BaseStyle = "Header"
            GridBaseStyle59.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle60.Name = "Row Header"
            GridBaseStyle60.StyleInfo.BaseStyle = "Header"
            GridBaseStyle60.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle60.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_DGP162.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle57, GridBaseStyle58, GridBaseStyle59, GridBaseStyle60})
            Me.Grid_DGP162.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_DGP162.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_DGP162.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_DGP162.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_DGP162, "Grid_DGP162")
            Me.Grid_DGP162.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_DGP162.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_DGP162.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_DGP162.Name = "Grid_DGP162"
            Me.Grid_DGP162.OptimizeInsertRemoveCells = True
            Me.Grid_DGP162.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_DGP162.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_DGP162.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_DGP162.SmartSizeBox = False
            Me.Grid_DGP162.ThemeName = "Office2007Silver"
            Me.Grid_DGP162.ThemesEnabled = True
            Me.Grid_DGP162.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Emilia
            '
            resources.ApplyResources(Me.Panel_Emilia, "Panel_Emilia")
            Me.Panel_Emilia.Controls.Add(Me.Grid_Emilia)
            Me.Panel_Emilia.Name = "Panel_Emilia"
            '
            'Grid_Emilia
            '
            Me.Grid_Emilia.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Emilia.AllowDrop = True
            GridBaseStyle61.Name = "Header"
            GridBaseStyle61.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle61.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle61.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle61.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle61.StyleInfo.CellType = "Header"
            GridBaseStyle61.StyleInfo.Font.Bold = True
            GridBaseStyle61.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle61.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle62.Name = "Standard"
            GridBaseStyle62.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle62.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle63.Name = "Column Header"
            GridBaseStyle63.StyleInfo.BaseStyle = "Header"
            GridBaseStyle63.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle64.Name = "Row Header"
            GridBaseStyle64.StyleInfo.BaseStyle = "Header"
            GridBaseStyle64.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle64.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Emilia.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle61, GridBaseStyle62, GridBaseStyle63, GridBaseStyle64})
            Me.Grid_Emilia.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Emilia.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Emilia.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Emilia.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Emilia, "Grid_Emilia")
            Me.Grid_Emilia.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Emilia.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Emilia.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Emilia.Name = "Grid_Emilia"
            Me.Grid_Emilia.OptimizeInsertRemoveCells = True
            Me.Grid_Emilia.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Emilia.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Emilia.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Emilia.SmartSizeBox = False
            Me.Grid_Emilia.ThemeName = "Office2007Silver"
            Me.Grid_Emilia.ThemesEnabled = True
            Me.Grid_Emilia.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Piemonte
            '
            resources.ApplyResources(Me.Panel_Piemonte, "Panel_Piemonte")
            Me.Panel_Piemonte.Controls.Add(Me.Grid_Piemonte)
            Me.Panel_Piemonte.Name = "Panel_Piemonte"
            '
            'Grid_Piemonte
            '
            Me.Grid_Piemonte.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Piemonte.AllowDrop = True
            GridBaseStyle65.Name = "Header"
            GridBaseStyle65.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle65.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle65.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle65.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle65.StyleInfo.CellType = "Header"
            GridBaseStyle65.StyleInfo.Font.Bold = True
            GridBaseStyle65.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle65.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle66.Name = "Standard"
            GridBaseStyle66.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle66.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle67.Name = "Column Header"
            GridBaseStyle67.StyleInfo.BaseStyle = "Header"
            GridBaseStyle67.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle68.Name = "Row Header"
            GridBaseStyle68.StyleInfo.BaseStyle = "Header"
            GridBaseStyle68.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle68.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Piemonte.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle65, GridBaseStyle66, GridBaseStyle67, GridBaseStyle68})
            Me.Grid_Piemonte.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Piemonte.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Piemonte.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Piemonte.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Piemonte, "Grid_Piemonte")
            Me.Grid_Piemonte.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Piemonte.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Piemonte.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Piemonte.Name = "Grid_Piemonte"
            Me.Grid_Piemonte.OptimizeInsertRemoveCells = True
            Me.Grid_Piemonte.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Piemonte.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Piemonte.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Piemonte.SmartSizeBox = False
            Me.Grid_Piemonte.ThemeName = "Office2007Silver"
            Me.Grid_Piemonte.ThemesEnabled = True
            Me.Grid_Piemonte.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Rinnovabili
            '
            resources.ApplyResources(Me.Panel_Rinnovabili, "Panel_Rinnovabili")
            Me.Panel_Rinnovabili.Controls.Add(Me.Grid_Rinnovabili)
            Me.Panel_Rinnovabili.Name = "Panel_Rinnovabili"
            '
            'Grid_Rinnovabili
            '
            Me.Grid_Rinnovabili.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Rinnovabili.AllowDrop = True
            GridBaseStyle69.Name = "Header"
            GridBaseStyle69.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle69.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle69.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle69.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle69.StyleInfo.CellType = "Header"
            GridBaseStyle69.StyleInfo.Font.Bold = True
            GridBaseStyle69.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle69.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle70.Name = "Standard"
            GridBaseStyle70.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle70.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle71.Name = "Column Header"
            GridBaseStyle71.StyleInfo.BaseStyle = "Header"
            GridBaseStyle71.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle72.Name = "Row Header"
            GridBaseStyle72.StyleInfo.BaseStyle = "Header"
            GridBaseStyle72.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle72.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Rinnovabili.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle69, GridBaseStyle70, GridBaseStyle71, GridBaseStyle72})
            Me.Grid_Rinnovabili.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Rinnovabili.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Rinnovabili.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Rinnovabili.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Rinnovabili, "Grid_Rinnovabili")
            Me.Grid_Rinnovabili.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Rinnovabili.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Rinnovabili.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Rinnovabili.Name = "Grid_Rinnovabili"
            Me.Grid_Rinnovabili.OptimizeInsertRemoveCells = True
            Me.Grid_Rinnovabili.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Rinnovabili.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Rinnovabili.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Rinnovabili.SmartSizeBox = False
            Me.Grid_Rinnovabili.ThemeName = "Office2007Silver"
            Me.Grid_Rinnovabili.ThemesEnabled = True
            Me.Grid_Rinnovabili.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'Panel_Dlgs199
            '
            resources.ApplyResources(Me.Panel_Dlgs199, "Panel_Dlgs199")
            Me.Panel_Dlgs199.Controls.Add(Me.Grid_Dlgs199)
            Me.Panel_Dlgs199.Name = "Panel_Dlgs199"
            '
            'Grid_Dlgs199
            '
            Me.Grid_Dlgs199.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
            Me.Grid_Dlgs199.AllowDrop = True
            GridBaseStyle73.Name = "Header"
            GridBaseStyle73.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle73.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle73.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle73.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
            GridBaseStyle73.StyleInfo.CellType = "Header"
            GridBaseStyle73.StyleInfo.Font.Bold = True
            GridBaseStyle73.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
            GridBaseStyle73.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            GridBaseStyle74.Name = "Standard"
            GridBaseStyle74.StyleInfo.Font.Facename = "Tahoma"
            GridBaseStyle74.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
            GridBaseStyle75.Name = "Column Header"
            GridBaseStyle75.StyleInfo.BaseStyle = "Header"
            GridBaseStyle75.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            GridBaseStyle76.Name = "Row Header"
            GridBaseStyle76.StyleInfo.BaseStyle = "Header"
            GridBaseStyle76.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            GridBaseStyle76.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
            Me.Grid_Dlgs199.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle73, GridBaseStyle74, GridBaseStyle75, GridBaseStyle76})
            Me.Grid_Dlgs199.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
            Me.Grid_Dlgs199.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
            Me.Grid_Dlgs199.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
            Me.Grid_Dlgs199.DefaultRowHeight = 18
            resources.ApplyResources(Me.Grid_Dlgs199, "Grid_Dlgs199")
            Me.Grid_Dlgs199.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
            Me.Grid_Dlgs199.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Grid_Dlgs199.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
            Me.Grid_Dlgs199.Name = "Grid_Dlgs199"
            Me.Grid_Dlgs199.OptimizeInsertRemoveCells = True
            Me.Grid_Dlgs199.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
            Me.Grid_Dlgs199.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
            Me.Grid_Dlgs199.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
            Me.Grid_Dlgs199.SmartSizeBox = False
            Me.Grid_Dlgs199.ThemeName = "Office2007Silver"
            Me.Grid_Dlgs199.ThemesEnabled = True
            Me.Grid_Dlgs199.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
            '
            'ctrRisultatiVerifiche
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.White
            Me.Controls.Add(Me.SplitContainerRisultati)
            Me.Name = "ctrRisultatiVerifiche"
            Me.SplitContainerRisultati.Panel1.ResumeLayout(False)
            Me.SplitContainerRisultati.Panel2.ResumeLayout(False)
            CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).EndInit()
            Me.SplitContainerRisultati.ResumeLayout(False)
            Me.PanelCalcola.ResumeLayout(False)
            Me.PanelCalcola.PerformLayout()
            Me.Panel_Dlgs28.ResumeLayout(False)
            CType(Me.Grid_Dlgs28, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Eta.ResumeLayout(False)
            CType(Me.Grid_Eta, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Ep.ResumeLayout(False)
            CType(Me.Grid_Ep, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_ASoleEst.ResumeLayout(False)
            CType(Me.Grid_ASoleEst, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Partizioni.ResumeLayout(False)
            CType(Me.Grid_Partizioni, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Congruità.ResumeLayout(False)
            CType(Me.Grid_Congruità, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_HprimoT.ResumeLayout(False)
            CType(Me.Grid_HprimoT, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Muffa.ResumeLayout(False)
            CType(Me.Grid_Muffa, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Inerzia_Termica.ResumeLayout(False)
            CType(Me.Grid_Inerzia_Termica, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_ggl_sh.ResumeLayout(False)
            CType(Me.Grid_ggl_sh, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Ucredil.ResumeLayout(False)
            CType(Me.Grid_Ucredil, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Condensa.ResumeLayout(False)
            CType(Me.Grid_Condensa, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_strutture.ResumeLayout(False)
            CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Generatore.ResumeLayout(False)
            CType(Me.Grid_Generatore, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_DGP162.ResumeLayout(False)
            CType(Me.Grid_DGP162, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Emilia.ResumeLayout(False)
            CType(Me.Grid_Emilia, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Piemonte.ResumeLayout(False)
            CType(Me.Grid_Piemonte, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Rinnovabili.ResumeLayout(False)
            CType(Me.Grid_Rinnovabili, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel_Dlgs199.ResumeLayout(False)
            CType(Me.Grid_Dlgs199, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
