<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHprimoT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHprimoT))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridRangeStyle1 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle()
        Me.lblUI = New DevComponents.DotNetBar.LabelX()
        Me.ChartJS = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Panel_UI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaDOC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.GridControlRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelRisultati = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.PanelMAIN = New System.Windows.Forms.Panel()
        Me.Panel_UI.SuspendLayout()
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRisultati.SuspendLayout()
        Me.PanelMAIN.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        '
        '
        '
        Me.lblUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUI.Name = "lblUI"
        '
        'ChartJS
        '
        Me.ChartJS.BackColor = System.Drawing.Color.White
        Me.ChartJS.Bordo = False
        resources.ApplyResources(Me.ChartJS, "ChartJS")
        Me.ChartJS.Name = "ChartJS"
        '
        'Panel_UI
        '
        Me.Panel_UI.Controls.Add(Me.cmbUI)
        Me.Panel_UI.Controls.Add(Me.lblUI)
        resources.ApplyResources(Me.Panel_UI, "Panel_UI")
        Me.Panel_UI.Name = "Panel_UI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'RibbonBarMain
        '
        Me.RibbonBarMain.AutoOverflowEnabled = True
        Me.RibbonBarMain.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.RibbonBarMain.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarMain, "RibbonBarMain")
        Me.RibbonBarMain.DragDropSupport = True
        Me.RibbonBarMain.ForeColor = System.Drawing.Color.White
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaXLS, Me.btnEsportaDOC, Me.btnStampa})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        '
        '
        Me.RibbonBarMain.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        '
        'btnEsportaDOC
        '
        Me.btnEsportaDOC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaDOC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaDOC.Name = "btnEsportaDOC"
        resources.ApplyResources(Me.btnEsportaDOC, "btnEsportaDOC")
        Me.btnEsportaDOC.SubItemsExpandWidth = 14
        '
        'btnStampa
        '
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.SubItemsExpandWidth = 14
        '
        'GridControlRisultati
        '
        Me.GridControlRisultati.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridControlRisultati.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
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
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridControlRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlRisultati.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridControlRisultati.DefaultGridBorderStyle = CType(2, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.GridControlRisultati.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridControlRisultati, "GridControlRisultati")
        Me.GridControlRisultati.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridControlRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControlRisultati.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridControlRisultati.Name = "GridControlRisultati"
        Me.GridControlRisultati.OptimizeInsertRemoveCells = True
        GridRangeStyle1.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle1.StyleInfo.Font.Bold = False
        GridRangeStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridRangeStyle1.StyleInfo.Font.Italic = False
        GridRangeStyle1.StyleInfo.Font.Size = 6.75!
        GridRangeStyle1.StyleInfo.Font.Strikeout = False
        GridRangeStyle1.StyleInfo.Font.Underline = False
        GridRangeStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridControlRisultati.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle1})
        Me.GridControlRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlRisultati.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridControlRisultati.SmartSizeBox = False
        Me.GridControlRisultati.ThemeName = "Office2007Silver"
        Me.GridControlRisultati.ThemesEnabled = True
        Me.GridControlRisultati.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelRisultati
        '
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Controls.Add(Me.GridControlRisultati)
        Me.PanelRisultati.Controls.Add(Me.ChartJS)
        Me.PanelRisultati.Name = "PanelRisultati"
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
        'PanelMAIN
        '
        Me.PanelMAIN.Controls.Add(Me.PanelRisultati)
        Me.PanelMAIN.Controls.Add(Me.Panel_UI)
        resources.ApplyResources(Me.PanelMAIN, "PanelMAIN")
        Me.PanelMAIN.Name = "PanelMAIN"
        '
        'FrmHprimoT
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.PanelMAIN)
        Me.Controls.Add(Me.RibbonBarMain)
        Me.MinimizeBox = False
        Me.Name = "FrmHprimoT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel_UI.ResumeLayout(False)
        Me.Panel_UI.PerformLayout()
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelMAIN.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblUI As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel_UI As System.Windows.Forms.Panel
    Friend WithEvents GridControlRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEsportaDOC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRisultati As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents ChartJS As Strumenti.Chart.ctrChartJS
    Friend WithEvents StepProgress As Strumenti.ctrStepProgress
    Friend WithEvents PanelMAIN As System.Windows.Forms.Panel
End Class
