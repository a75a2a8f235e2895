<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_Calibrazione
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
        Me.PanelCalibrazione = New System.Windows.Forms.Panel()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.gridComb1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridComb2 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridComb3 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridDiagnosi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ChartComb3 = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.chartComb2 = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.Chartcomb1 = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelCalibrazione.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        CType(Me.gridComb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridComb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridComb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDiagnosi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelCalibrazione
        '
        Me.PanelCalibrazione.Controls.Add(Me.PanelProgress)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb1)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb2)
        Me.PanelCalibrazione.Controls.Add(Me.gridComb3)
        Me.PanelCalibrazione.Controls.Add(Me.gridDiagnosi)
        Me.PanelCalibrazione.Controls.Add(Me.ChartComb3)
        Me.PanelCalibrazione.Controls.Add(Me.chartComb2)
        Me.PanelCalibrazione.Controls.Add(Me.Chartcomb1)
        Me.PanelCalibrazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCalibrazione.Location = New System.Drawing.Point(0, 0)
        Me.PanelCalibrazione.Name = "PanelCalibrazione"
        Me.PanelCalibrazione.Size = New System.Drawing.Size(838, 539)
        Me.PanelCalibrazione.TabIndex = 101
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.Label12)
        Me.PanelProgress.Controls.Add(Me.ProgressBar2)
        Me.PanelProgress.Location = New System.Drawing.Point(8, 33)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(409, 126)
        Me.PanelProgress.TabIndex = 98
        Me.PanelProgress.Visible = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(170, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 19)
        Me.Label12.TabIndex = 98
        Me.Label12.Text = "Attendere..."
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgressBar2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar2.Location = New System.Drawing.Point(73, 60)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(263, 19)
        Me.ProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar2.TabIndex = 97
        '
        'gridComb1
        '
        Me.gridComb1.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.gridComb1.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridComb1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridComb1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb1.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.All
        Me.gridComb1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        Me.gridComb1.DefaultRowHeight = 18
        Me.gridComb1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb1.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.gridComb1.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb1.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridComb1.Location = New System.Drawing.Point(0, 242)
        Me.gridComb1.Name = "gridComb1"
        Me.gridComb1.OptimizeInsertRemoveCells = True
        Me.gridComb1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridComb1.RowCount = 7
        Me.gridComb1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridComb1.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridComb1.Size = New System.Drawing.Size(740, 200)
        Me.gridComb1.SmartSizeBox = False
        Me.gridComb1.TabIndex = 92
        Me.gridComb1.ThemeName = "Office2007Silver"
        Me.gridComb1.ThemesEnabled = True
        Me.gridComb1.Visible = False
        Me.gridComb1.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'gridComb2
        '
        Me.gridComb2.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.gridComb2.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridComb2.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridComb2.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb2.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.All
        Me.gridComb2.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        Me.gridComb2.DefaultRowHeight = 18
        Me.gridComb2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb2.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.gridComb2.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb2.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridComb2.Location = New System.Drawing.Point(30, 401)
        Me.gridComb2.Name = "gridComb2"
        Me.gridComb2.OptimizeInsertRemoveCells = True
        Me.gridComb2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridComb2.RowCount = 7
        Me.gridComb2.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb2.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridComb2.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridComb2.Size = New System.Drawing.Size(740, 200)
        Me.gridComb2.SmartSizeBox = False
        Me.gridComb2.TabIndex = 93
        Me.gridComb2.ThemeName = "Office2007Silver"
        Me.gridComb2.ThemesEnabled = True
        Me.gridComb2.Visible = False
        Me.gridComb2.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'gridComb3
        '
        Me.gridComb3.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.gridComb3.AllowDrop = True
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridComb3.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.gridComb3.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComb3.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.All
        Me.gridComb3.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        Me.gridComb3.DefaultRowHeight = 18
        Me.gridComb3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComb3.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.gridComb3.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComb3.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridComb3.Location = New System.Drawing.Point(3, 40)
        Me.gridComb3.Name = "gridComb3"
        Me.gridComb3.OptimizeInsertRemoveCells = True
        Me.gridComb3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridComb3.RowCount = 7
        Me.gridComb3.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComb3.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridComb3.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridComb3.Size = New System.Drawing.Size(740, 200)
        Me.gridComb3.SmartSizeBox = False
        Me.gridComb3.TabIndex = 94
        Me.gridComb3.ThemeName = "Office2007Silver"
        Me.gridComb3.ThemesEnabled = True
        Me.gridComb3.Visible = False
        Me.gridComb3.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'gridDiagnosi
        '
        Me.gridDiagnosi.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.gridDiagnosi.AllowDrop = True
        GridBaseStyle13.Name = "Standard"
        GridBaseStyle13.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle14.Name = "Header"
        GridBaseStyle14.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle14.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridDiagnosi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.gridDiagnosi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridDiagnosi.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.All
        Me.gridDiagnosi.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        Me.gridDiagnosi.DefaultRowHeight = 18
        Me.gridDiagnosi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDiagnosi.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.gridDiagnosi.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridDiagnosi.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridDiagnosi.Location = New System.Drawing.Point(3, 40)
        Me.gridDiagnosi.Name = "gridDiagnosi"
        Me.gridDiagnosi.OptimizeInsertRemoveCells = True
        Me.gridDiagnosi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridDiagnosi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridDiagnosi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridDiagnosi.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridDiagnosi.Size = New System.Drawing.Size(740, 1200)
        Me.gridDiagnosi.SmartSizeBox = False
        Me.gridDiagnosi.TabIndex = 91
        Me.gridDiagnosi.ThemeName = "Office2007Silver"
        Me.gridDiagnosi.ThemesEnabled = True
        Me.gridDiagnosi.Visible = False
        Me.gridDiagnosi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ChartComb3
        '
        Me.ChartComb3.BackColor = System.Drawing.Color.White
        Me.ChartComb3.Bordo = False
        Me.ChartComb3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartComb3.Location = New System.Drawing.Point(3, 24)
        Me.ChartComb3.Name = "ChartComb3"
        Me.ChartComb3.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartComb3.Size = New System.Drawing.Size(400, 150)
        Me.ChartComb3.TabIndex = 96
        Me.ChartComb3.Visible = False
        '
        'chartComb2
        '
        Me.chartComb2.BackColor = System.Drawing.Color.White
        Me.chartComb2.Bordo = False
        Me.chartComb2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chartComb2.Location = New System.Drawing.Point(512, 102)
        Me.chartComb2.Name = "chartComb2"
        Me.chartComb2.Padding = New System.Windows.Forms.Padding(3)
        Me.chartComb2.Size = New System.Drawing.Size(400, 150)
        Me.chartComb2.TabIndex = 95
        '
        'Chartcomb1
        '
        Me.Chartcomb1.BackColor = System.Drawing.Color.White
        Me.Chartcomb1.Bordo = False
        Me.Chartcomb1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Chartcomb1.Location = New System.Drawing.Point(683, 197)
        Me.Chartcomb1.Name = "Chartcomb1"
        Me.Chartcomb1.Padding = New System.Windows.Forms.Padding(3)
        Me.Chartcomb1.Size = New System.Drawing.Size(400, 150)
        Me.Chartcomb1.TabIndex = 1
        '
        'ctrMotoreOrario_Calibrazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelCalibrazione)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_Calibrazione"
        Me.Size = New System.Drawing.Size(838, 539)
        Me.PanelCalibrazione.ResumeLayout(False)
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelProgress.PerformLayout()
        CType(Me.gridComb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridComb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridComb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDiagnosi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelCalibrazione As Panel
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents gridComb1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridComb2 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridComb3 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridDiagnosi As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents ChartComb3 As Strumenti.Chart.ctrChartJS
    Public WithEvents chartComb2 As Strumenti.Chart.ctrChartJS
    Public WithEvents Chartcomb1 As Strumenti.Chart.ctrChartJS
End Class
