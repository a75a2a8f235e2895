<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIndiciERendimenti
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIndiciERendimenti))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo4 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo5 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo6 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo7 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo8 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.SplitContainerRISULTATI = New System.Windows.Forms.SplitContainer()
        Me.PanelIndiciERendimenti = New System.Windows.Forms.Panel()
        Me.GridCalcolo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip_GridCalcolo = New System.Windows.Forms.ToolStrip()
        Me.btnEsporta_GridCalcolo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampa_GridCalcolo = New System.Windows.Forms.ToolStripButton()
        Me.PanelErrori_ApriChiudi = New System.Windows.Forms.Panel()
        Me.PanelErrori = New System.Windows.Forms.Panel()
        Me.GridErrori = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        CType(Me.SplitContainerRISULTATI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRISULTATI.Panel1.SuspendLayout()
        Me.SplitContainerRISULTATI.Panel2.SuspendLayout()
        Me.SplitContainerRISULTATI.SuspendLayout()
        Me.PanelIndiciERendimenti.SuspendLayout()
        CType(Me.GridCalcolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_GridCalcolo.SuspendLayout()
        Me.PanelErrori.SuspendLayout()
        CType(Me.GridErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerRISULTATI
        '
        resources.ApplyResources(Me.SplitContainerRISULTATI, "SplitContainerRISULTATI")
        Me.SplitContainerRISULTATI.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerRISULTATI.Name = "SplitContainerRISULTATI"
        '
        'SplitContainerRISULTATI.Panel1
        '
        Me.SplitContainerRISULTATI.Panel1.Controls.Add(Me.PanelIndiciERendimenti)
        Me.SplitContainerRISULTATI.Panel1.Controls.Add(Me.ToolStrip_GridCalcolo)
        Me.SplitContainerRISULTATI.Panel1.Controls.Add(Me.PanelErrori_ApriChiudi)
        resources.ApplyResources(Me.SplitContainerRISULTATI.Panel1, "SplitContainerRISULTATI.Panel1")
        '
        'SplitContainerRISULTATI.Panel2
        '
        Me.SplitContainerRISULTATI.Panel2.Controls.Add(Me.PanelErrori)
        Me.SplitContainerRISULTATI.Panel2Collapsed = True
        '
        'PanelIndiciERendimenti
        '
        Me.PanelIndiciERendimenti.Controls.Add(Me.GridCalcolo)
        resources.ApplyResources(Me.PanelIndiciERendimenti, "PanelIndiciERendimenti")
        Me.PanelIndiciERendimenti.Name = "PanelIndiciERendimenti"
        '
        'GridCalcolo
        '
        Me.GridCalcolo.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.GridCalcolo.AllowDrop = True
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridCalcolo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridCalcolo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridCalcolo.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridCalcolo.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridCalcolo.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridCalcolo, "GridCalcolo")
        Me.GridCalcolo.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridCalcolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridCalcolo.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridCalcolo.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridCalcolo.Name = "GridCalcolo"
        Me.GridCalcolo.OptimizeInsertRemoveCells = True
        Me.GridCalcolo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridCalcolo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridCalcolo.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridCalcolo.SmartSizeBox = False
        Me.GridCalcolo.ThemeName = "Office2007Silver"
        Me.GridCalcolo.ThemesEnabled = True
        '
        'ToolStrip_GridCalcolo
        '
        resources.ApplyResources(Me.ToolStrip_GridCalcolo, "ToolStrip_GridCalcolo")
        Me.ToolStrip_GridCalcolo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_GridCalcolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_GridCalcolo, Me.ToolStripSeparator2, Me.btnStampa_GridCalcolo})
        Me.ToolStrip_GridCalcolo.Name = "ToolStrip_GridCalcolo"
        '
        'btnEsporta_GridCalcolo
        '
        Me.btnEsporta_GridCalcolo.AutoToolTip = False
        resources.ApplyResources(Me.btnEsporta_GridCalcolo, "btnEsporta_GridCalcolo")
        Me.btnEsporta_GridCalcolo.Name = "btnEsporta_GridCalcolo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnStampa_GridCalcolo
        '
        resources.ApplyResources(Me.btnStampa_GridCalcolo, "btnStampa_GridCalcolo")
        Me.btnStampa_GridCalcolo.Name = "btnStampa_GridCalcolo"
        '
        'PanelErrori_ApriChiudi
        '
        Me.PanelErrori_ApriChiudi.BackgroundImage = My.Resources.Resources.apriechiudi
        resources.ApplyResources(Me.PanelErrori_ApriChiudi, "PanelErrori_ApriChiudi")
        Me.PanelErrori_ApriChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelErrori_ApriChiudi.Name = "PanelErrori_ApriChiudi"
        '
        'PanelErrori
        '
        Me.PanelErrori.Controls.Add(Me.GridErrori)
        resources.ApplyResources(Me.PanelErrori, "PanelErrori")
        Me.PanelErrori.Name = "PanelErrori"
        '
        'GridErrori
        '
        Me.GridErrori.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.GridErrori.AllowDrop = True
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
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridErrori.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridErrori.ColCount = 3
        Me.GridErrori.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridErrori.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                        Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridErrori.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridErrori.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridErrori, "GridErrori")
        Me.GridErrori.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridErrori.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.75!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 9.75!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 9.75!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo4.Col = -1
        GridCellInfo4.Row = -1
        GridCellInfo4.StyleInfo.Font.Bold = False
        GridCellInfo4.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo4.StyleInfo.Font.Italic = False
        GridCellInfo4.StyleInfo.Font.Size = 9.75!
        GridCellInfo4.StyleInfo.Font.Strikeout = False
        GridCellInfo4.StyleInfo.Font.Underline = False
        GridCellInfo4.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo5.Col = -1
        GridCellInfo5.Row = -1
        GridCellInfo5.StyleInfo.Font.Bold = False
        GridCellInfo5.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo5.StyleInfo.Font.Italic = False
        GridCellInfo5.StyleInfo.Font.Size = 9.75!
        GridCellInfo5.StyleInfo.Font.Strikeout = False
        GridCellInfo5.StyleInfo.Font.Underline = False
        GridCellInfo5.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo6.Col = -1
        GridCellInfo6.Row = -1
        GridCellInfo6.StyleInfo.Font.Bold = False
        GridCellInfo6.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo6.StyleInfo.Font.Italic = False
        GridCellInfo6.StyleInfo.Font.Size = 9.75!
        GridCellInfo6.StyleInfo.Font.Strikeout = False
        GridCellInfo6.StyleInfo.Font.Underline = False
        GridCellInfo6.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo7.Col = -1
        GridCellInfo7.Row = -1
        GridCellInfo7.StyleInfo.Font.Bold = False
        GridCellInfo7.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo7.StyleInfo.Font.Italic = False
        GridCellInfo7.StyleInfo.Font.Size = 9.75!
        GridCellInfo7.StyleInfo.Font.Strikeout = False
        GridCellInfo7.StyleInfo.Font.Underline = False
        GridCellInfo7.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo8.Col = -1
        GridCellInfo8.Row = -1
        GridCellInfo8.StyleInfo.Font.Bold = False
        GridCellInfo8.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo8.StyleInfo.Font.Italic = False
        GridCellInfo8.StyleInfo.Font.Size = 9.75!
        GridCellInfo8.StyleInfo.Font.Strikeout = False
        GridCellInfo8.StyleInfo.Font.Underline = False
        GridCellInfo8.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridErrori.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3, GridCellInfo4, GridCellInfo5, GridCellInfo6, GridCellInfo7, GridCellInfo8})
        Me.GridErrori.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridErrori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridErrori.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridErrori.Name = "GridErrori"
        Me.GridErrori.OptimizeInsertRemoveCells = True
        Me.GridErrori.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridErrori.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridErrori.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridErrori.SmartSizeBox = False
        Me.GridErrori.ThemeName = "Office2007Silver"
        Me.GridErrori.ThemesEnabled = True
        Me.GridErrori.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "elimina_utente.png")
        Me.ImageList1.Images.SetKeyName(1, "109_AllAnnotations_Default_16x16_72.png")
        Me.ImageList1.Images.SetKeyName(2, "WarningHS.png")
        Me.ImageList1.Images.SetKeyName(3, "elimina_utente.png")
        Me.ImageList1.Images.SetKeyName(4, "limiti_16.png")
        Me.ImageList1.Images.SetKeyName(5, "023_Tip_16x16_72.png")
        Me.ImageList1.Images.SetKeyName(6, "trasp_16.png")
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = True
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'ctrIndiciERendimenti
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerRISULTATI)
        Me.Name = "ctrIndiciERendimenti"
        Me.SplitContainerRISULTATI.Panel1.ResumeLayout(False)
        Me.SplitContainerRISULTATI.Panel1.PerformLayout()
        Me.SplitContainerRISULTATI.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRISULTATI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRISULTATI.ResumeLayout(False)
        Me.PanelIndiciERendimenti.ResumeLayout(False)
        CType(Me.GridCalcolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_GridCalcolo.ResumeLayout(False)
        Me.ToolStrip_GridCalcolo.PerformLayout()
        Me.PanelErrori.ResumeLayout(False)
        CType(Me.GridErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerRISULTATI As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelIndiciERendimenti As System.Windows.Forms.Panel
    Friend WithEvents GridCalcolo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip_GridCalcolo As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_GridCalcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_GridCalcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelErrori_ApriChiudi As System.Windows.Forms.Panel
    Friend WithEvents PanelErrori As System.Windows.Forms.Panel
    Friend WithEvents GridErrori As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
End Class
