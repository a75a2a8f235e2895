<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_RisparmioSemplificato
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
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitterRisparmio = New System.Windows.Forms.SplitContainer()
        Me.GridRisparmio = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.SplitterRisparmio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterRisparmio.Panel1.SuspendLayout()
        Me.SplitterRisparmio.SuspendLayout()
        CType(Me.GridRisparmio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitterRisparmio
        '
        Me.SplitterRisparmio.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterRisparmio.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitterRisparmio.IsSplitterFixed = True
        Me.SplitterRisparmio.Location = New System.Drawing.Point(0, 0)
        Me.SplitterRisparmio.Name = "SplitterRisparmio"
        '
        'SplitterRisparmio.Panel1
        '
        Me.SplitterRisparmio.Panel1.Controls.Add(Me.GridRisparmio)
        Me.SplitterRisparmio.Size = New System.Drawing.Size(513, 228)
        Me.SplitterRisparmio.SplitterDistance = 183
        Me.SplitterRisparmio.TabIndex = 2
        '
        'GridRisparmio
        '
        Me.GridRisparmio.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridRisparmio.AllowDrop = True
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
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridRisparmio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridRisparmio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisparmio.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisparmio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin
        Me.GridRisparmio.DefaultRowHeight = 18
        Me.GridRisparmio.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridRisparmio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.[Next]
        Me.GridRisparmio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisparmio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridRisparmio.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridRisparmio.Location = New System.Drawing.Point(0, 0)
        Me.GridRisparmio.Name = "GridRisparmio"
        Me.GridRisparmio.OptimizeInsertRemoveCells = True
        Me.GridRisparmio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridRisparmio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisparmio.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridRisparmio.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridRisparmio.Size = New System.Drawing.Size(183, 225)
        Me.GridRisparmio.SmartSizeBox = False
        Me.GridRisparmio.TabIndex = 714
        Me.GridRisparmio.ThemeName = "Office2007Silver"
        Me.GridRisparmio.ThemesEnabled = True
        Me.GridRisparmio.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrRisultati_RisparmioSemplificato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitterRisparmio)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_RisparmioSemplificato"
        Me.Size = New System.Drawing.Size(513, 476)
        Me.SplitterRisparmio.Panel1.ResumeLayout(False)
        CType(Me.SplitterRisparmio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterRisparmio.ResumeLayout(False)
        CType(Me.GridRisparmio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitterRisparmio As System.Windows.Forms.SplitContainer
    Friend WithEvents GridRisparmio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_Risparmio As Strumenti.Chart.ctrChartJS

End Class
