<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssociazioniPonti
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssociazioniPonti))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrev = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNext = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbUI = New DevComponents.DotNetBar.ComboBoxItem()
        Me.cmbPonti = New DevComponents.DotNetBar.ComboBoxItem()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelRisultati = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.GridControlRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        Me.ChartJS = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.PanelMain.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGrafico.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonBarMain
        '
        Me.RibbonBarMain.AutoOverflowEnabled = True
        Me.RibbonBarMain.BackColor = System.Drawing.Color.White
        Me.RibbonBarMain.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarMain, "RibbonBarMain")
        Me.RibbonBarMain.DragDropSupport = True
        Me.RibbonBarMain.ForeColor = System.Drawing.Color.White
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaXLS, Me.btnStampa, Me.btnPrev, Me.btnNext, Me.btnTop, Me.cmbUI, Me.cmbPonti})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBarMain.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleVisible = False
        '
        'btnEsportaXLS
        '
        Me.btnEsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaXLS.Name = "btnEsportaXLS"
        resources.ApplyResources(Me.btnEsportaXLS, "btnEsportaXLS")
        Me.btnEsportaXLS.SubItemsExpandWidth = 14
        Me.btnEsportaXLS.Symbol = "57697"
        Me.btnEsportaXLS.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEsportaXLS.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnStampa
        '
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.SubItemsExpandWidth = 14
        Me.btnStampa.Symbol = "59565"
        Me.btnStampa.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnStampa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'btnPrev
        '
        Me.btnPrev.BeginGroup = True
        Me.btnPrev.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.SubItemsExpandWidth = 14
        Me.btnPrev.Symbol = "58132"
        Me.btnPrev.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrev.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.btnPrev, "btnPrev")
        '
        'btnNext
        '
        Me.btnNext.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnNext.Name = "btnNext"
        Me.btnNext.SubItemsExpandWidth = 14
        Me.btnNext.Symbol = "58828"
        Me.btnNext.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNext.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.btnNext, "btnNext")
        '
        'btnTop
        '
        Me.btnTop.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnTop.Name = "btnTop"
        Me.btnTop.SubItemsExpandWidth = 14
        Me.btnTop.Symbol = "57946"
        Me.btnTop.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTop.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.btnTop, "btnTop")
        '
        'cmbUI
        '
        Me.cmbUI.ComboWidth = 300
        Me.cmbUI.DropDownHeight = 106
        Me.cmbUI.DropDownWidth = 242
        Me.cmbUI.ItemHeight = 19
        Me.cmbUI.Name = "cmbUI"
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cmbPonti
        '
        Me.cmbPonti.ComboWidth = 300
        Me.cmbPonti.DropDownHeight = 106
        Me.cmbPonti.DropDownWidth = 242
        Me.cmbPonti.ItemHeight = 19
        Me.cmbPonti.Name = "cmbPonti"
        resources.ApplyResources(Me.cmbPonti, "cmbPonti")
        Me.cmbPonti.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbPonti.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelRisultati)
        Me.PanelMain.Controls.Add(Me.PanelGrafico)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelRisultati
        '
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Controls.Add(Me.GridControlRisultati)
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'GridControlRisultati
        '
        Me.GridControlRisultati.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridControlRisultati.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Global.System.Drawing.SystemColors.Window)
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
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlRisultati.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridControlRisultati.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControlRisultati.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridControlRisultati, "GridControlRisultati")
        Me.GridControlRisultati.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridControlRisultati.ForeColor = Global.System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 6.75!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 6.75!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 6.75!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridControlRisultati.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3})
        Me.GridControlRisultati.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        Me.GridControlRisultati.Name = "GridControlRisultati"
        Me.GridControlRisultati.OptimizeInsertRemoveCells = True
        Me.GridControlRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlRisultati.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridControlRisultati.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridControlRisultati.SmartSizeBox = False
        Me.GridControlRisultati.ThemeName = "Office2007Silver"
        Me.GridControlRisultati.ThemesEnabled = True
        Me.GridControlRisultati.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelGrafico
        '
        Me.PanelGrafico.Controls.Add(Me.ChartJS)
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'ChartJS
        '
        Me.ChartJS.BackColor = System.Drawing.Color.White
        Me.ChartJS.Bordo = False
        resources.ApplyResources(Me.ChartJS, "ChartJS")
        Me.ChartJS.Name = "ChartJS"
        '
        'StepProgress
        '
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.StepVisibile = True
        '
        'frmAssociazioniPonti
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.RibbonBarMain)
        Me.MinimizeBox = False
        Me.Name = "frmAssociazioniPonti"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGrafico.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrev As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmbUI As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelRisultati As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents GridControlRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents ChartJS As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
    Friend WithEvents cmbPonti As DevComponents.DotNetBar.ComboBoxItem
End Class
