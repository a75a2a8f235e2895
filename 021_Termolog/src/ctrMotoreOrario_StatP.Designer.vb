<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_StatP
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.PanelStatistiche = New RensaTra.Controlli.PanelNoScrollOnFocus
        Me.gridStat = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ChartJS_Statistiche = New TERMOLOG.Strumenti.Chart.ctrChartJS
        Me.PicLegendaStat = New System.Windows.Forms.PictureBox
        Me.GridStatTitolo = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.PanelStatistiche.SuspendLayout()
        CType(Me.gridStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLegendaStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridStatTitolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelStatistiche
        '
        Me.PanelStatistiche.AutoScroll = True
        Me.PanelStatistiche.Controls.Add(Me.gridStat)
        Me.PanelStatistiche.Controls.Add(Me.ChartJS_Statistiche)
        Me.PanelStatistiche.Controls.Add(Me.PicLegendaStat)
        Me.PanelStatistiche.Controls.Add(Me.GridStatTitolo)
        Me.PanelStatistiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelStatistiche.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelStatistiche.Location = New System.Drawing.Point(0, 0)
        Me.PanelStatistiche.Name = "PanelStatistiche"
        Me.PanelStatistiche.Size = New System.Drawing.Size(802, 422)
        Me.PanelStatistiche.TabIndex = 7
        '
        'gridStat
        '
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle5.Name = "Row Header"
        GridBaseStyle5.StyleInfo.BaseStyle = "Header"
        GridBaseStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.Name = "Column Header"
        GridBaseStyle6.StyleInfo.BaseStyle = "Header"
        GridBaseStyle6.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridStat.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle5, GridBaseStyle6})
        Me.gridStat.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridStat.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridStat.Location = New System.Drawing.Point(0, 279)
        Me.gridStat.Name = "gridStat"
        Me.gridStat.Properties.RowHeaders = False
        Me.gridStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridStat.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridStat.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridStat.ShowRowHeaders = False
        Me.gridStat.Size = New System.Drawing.Size(785, 288)
        Me.gridStat.SmartSizeBox = False
        Me.gridStat.TabIndex = 1
        Me.gridStat.UseRightToLeftCompatibleTextBox = True
        Me.gridStat.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ChartJS_Statistiche
        '
        Me.ChartJS_Statistiche.BackColor = System.Drawing.Color.White
        Me.ChartJS_Statistiche.Bordo = False
        Me.ChartJS_Statistiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChartJS_Statistiche.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartJS_Statistiche.Location = New System.Drawing.Point(0, 79)
        Me.ChartJS_Statistiche.Name = "ChartJS_Statistiche"
        Me.ChartJS_Statistiche.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartJS_Statistiche.Size = New System.Drawing.Size(785, 200)
        Me.ChartJS_Statistiche.TabIndex = 5
        '
        'PicLegendaStat
        '
        Me.PicLegendaStat.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicLegendaStat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicLegendaStat.Location = New System.Drawing.Point(0, 29)
        Me.PicLegendaStat.Name = "PicLegendaStat"
        Me.PicLegendaStat.Size = New System.Drawing.Size(785, 50)
        Me.PicLegendaStat.TabIndex = 95
        Me.PicLegendaStat.TabStop = False
        '
        'GridStatTitolo
        '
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
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridStatTitolo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridStatTitolo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridStatTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridStatTitolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridStatTitolo.Location = New System.Drawing.Point(0, 0)
        Me.GridStatTitolo.Name = "GridStatTitolo"
        Me.GridStatTitolo.Properties.RowHeaders = False
        Me.GridStatTitolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridStatTitolo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridStatTitolo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridStatTitolo.ShowRowHeaders = False
        Me.GridStatTitolo.Size = New System.Drawing.Size(785, 29)
        Me.GridStatTitolo.SmartSizeBox = False
        Me.GridStatTitolo.TabIndex = 6
        Me.GridStatTitolo.UseRightToLeftCompatibleTextBox = True
        Me.GridStatTitolo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrMotoreOrario_StatP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelStatistiche)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_StatP"
        Me.Size = New System.Drawing.Size(802, 422)
        Me.PanelStatistiche.ResumeLayout(False)
        CType(Me.gridStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLegendaStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridStatTitolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelStatistiche As RensaTra.Controlli.PanelNoScrollOnFocus
    Public WithEvents gridStat As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_Statistiche As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents PicLegendaStat As System.Windows.Forms.PictureBox
    Public WithEvents GridStatTitolo As Syncfusion.Windows.Forms.Grid.GridControl
End Class
