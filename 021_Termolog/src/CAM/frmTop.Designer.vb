Namespace CAM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTop
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTop))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelMAIN = New System.Windows.Forms.Panel()
        Me.PanelRisultati = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.GridControlRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_UI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New DevComponents.DotNetBar.LabelX()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.PanelMAIN.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_UI.SuspendLayout()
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
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaXLS, Me.btnStampa})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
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
        '
        'btnStampa
        '
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.SubItemsExpandWidth = 14
        '
        'PanelMAIN
        '
        Me.PanelMAIN.Controls.Add(Me.PanelRisultati)
        Me.PanelMAIN.Controls.Add(Me.Panel_UI)
        resources.ApplyResources(Me.PanelMAIN, "PanelMAIN")
        Me.PanelMAIN.Name = "PanelMAIN"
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
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlRisultati.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridControlRisultati.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControlRisultati.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridControlRisultati, "GridControlRisultati")
        Me.GridControlRisultati.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridControlRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 6.75!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 6.75!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridControlRisultati.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.GridControlRisultati.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridControlRisultati.Name = "GridControlRisultati"
        Me.GridControlRisultati.OptimizeInsertRemoveCells = True
        Me.GridControlRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlRisultati.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridControlRisultati.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridControlRisultati.SmartSizeBox = False
        Me.GridControlRisultati.ThemeName = "Office2007Silver"
        Me.GridControlRisultati.ThemesEnabled = True
        Me.GridControlRisultati.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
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
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUI.Name = "lblUI"
        '
        'StepProgress
        '
        Me.StepProgress.AnnullaVisible = False
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.Stato = "Attendere..."
        Me.StepProgress.StepVisibile = True
        Me.StepProgress.UseWaitCursor = True
        '
        'frmTop
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.PanelMAIN)
        Me.Controls.Add(Me.RibbonBarMain)
        Me.MinimizeBox = False
        Me.Name = "frmTop"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelMAIN.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        CType(Me.GridControlRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_UI.ResumeLayout(False)
        Me.Panel_UI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelMAIN As Panel
    Friend WithEvents PanelRisultati As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents GridControlRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel_UI As Panel
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As DevComponents.DotNetBar.LabelX
    Friend WithEvents StepProgress As Strumenti.ctrStepProgress
End Class
End Namespace
