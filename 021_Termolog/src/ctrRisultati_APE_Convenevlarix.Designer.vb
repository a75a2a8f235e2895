<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrRisultati_APE_Convenevlarix
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitterAPE_convenevlarix = New System.Windows.Forms.SplitContainer()
        Me.GridAPE_convenevlarix = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.SplitterAPE_convenevlarix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterAPE_convenevlarix.Panel1.SuspendLayout()
        Me.SplitterAPE_convenevlarix.Panel2.SuspendLayout()
        Me.SplitterAPE_convenevlarix.SuspendLayout()
        CType(Me.GridAPE_convenevlarix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitterAPE_convenevlarix
        '
        Me.SplitterAPE_convenevlarix.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterAPE_convenevlarix.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitterAPE_convenevlarix.IsSplitterFixed = True
        Me.SplitterAPE_convenevlarix.Location = New System.Drawing.Point(0, 0)
        Me.SplitterAPE_convenevlarix.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitterAPE_convenevlarix.Name = "SplitterAPE_convenevlarix"
        '
        'SplitterAPE_convenevlarix.Panel1
        '
        Me.SplitterAPE_convenevlarix.Panel1.Controls.Add(Me.GridAPE_convenevlarix)
        '
        'SplitterAPE_convenevlarix.Panel2
        '
        Me.SplitterAPE_convenevlarix.Panel2MinSize = 500
        Me.SplitterAPE_convenevlarix.Size = New System.Drawing.Size(801, 298)
        Me.SplitterAPE_convenevlarix.SplitterDistance = 183
        Me.SplitterAPE_convenevlarix.SplitterWidth = 5
        Me.SplitterAPE_convenevlarix.TabIndex = 1
        '
        'GridAPE_convenevlarix
        '
        Me.GridAPE_convenevlarix.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.GridAPE_convenevlarix.AllowDrop = True
        GridBaseStyle13.Name = "Column Header"
        GridBaseStyle13.StyleInfo.BaseStyle = "Header"
        GridBaseStyle13.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle13.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle11.Name = "Header"
        GridBaseStyle11.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle11.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle11.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle11.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle11.StyleInfo.CellType = "Header"
        GridBaseStyle11.StyleInfo.Font.Bold = True
        GridBaseStyle11.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle11.StyleInfo.Font.Size = 10.0!
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle11.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle12.Name = "Standard"
        GridBaseStyle12.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle12.StyleInfo.Font.Size = 10.0!
        GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle14.Name = "Row Header"
        GridBaseStyle14.StyleInfo.BaseStyle = "Header"
        GridBaseStyle14.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle14.StyleInfo.Font.Size = 10.0!
        GridBaseStyle14.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridAPE_convenevlarix.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle11, GridBaseStyle12, GridBaseStyle14})
        Me.GridAPE_convenevlarix.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridAPE_convenevlarix.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridAPE_convenevlarix.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridAPE_convenevlarix.DefaultRowHeight = 18
        Me.GridAPE_convenevlarix.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridAPE_convenevlarix.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridAPE_convenevlarix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridAPE_convenevlarix.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridAPE_convenevlarix.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridAPE_convenevlarix.Location = New System.Drawing.Point(0, 0)
        Me.GridAPE_convenevlarix.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridAPE_convenevlarix.Name = "GridAPE_convenevlarix"
        Me.GridAPE_convenevlarix.OptimizeInsertRemoveCells = True
        Me.GridAPE_convenevlarix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridAPE_convenevlarix.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridAPE_convenevlarix.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridAPE_convenevlarix.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridAPE_convenevlarix.Size = New System.Drawing.Size(183, 294)
        Me.GridAPE_convenevlarix.SmartSizeBox = False
        Me.GridAPE_convenevlarix.TabIndex = 714
        Me.GridAPE_convenevlarix.ThemeName = "Office2007Silver"
        Me.GridAPE_convenevlarix.ThemesEnabled = True
        Me.GridAPE_convenevlarix.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrRisultati_APE_Convenevlarix
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitterAPE_convenevlarix)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrRisultati_APE_Convenevlarix"
        Me.Size = New System.Drawing.Size(801, 638)
        Me.SplitterAPE_convenevlarix.Panel1.ResumeLayout(False)
        Me.SplitterAPE_convenevlarix.Panel2.ResumeLayout(False)
        CType(Me.SplitterAPE_convenevlarix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterAPE_convenevlarix.ResumeLayout(False)
        CType(Me.GridAPE_convenevlarix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitterAPE_convenevlarix As SplitContainer
    Friend WithEvents GridAPE_convenevlarix As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_APE_convenevlarix As TERMOLOG.Strumenti.Chart.ctrChartJS
End Class
