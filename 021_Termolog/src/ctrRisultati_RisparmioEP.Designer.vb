<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_RisparmioEP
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
        Me.SplitterRisparmioEP = New System.Windows.Forms.SplitContainer()
        Me.GridRisparmioEP = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.SplitterRisparmioEP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterRisparmioEP.Panel1.SuspendLayout()
        Me.SplitterRisparmioEP.SuspendLayout()
        CType(Me.GridRisparmioEP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitterRisparmioEP
        '
        Me.SplitterRisparmioEP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterRisparmioEP.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitterRisparmioEP.IsSplitterFixed = True
        Me.SplitterRisparmioEP.Location = New System.Drawing.Point(0, 0)
        Me.SplitterRisparmioEP.Name = "SplitterRisparmioEP"
        '
        'SplitterRisparmioEP.Panel1
        '
        Me.SplitterRisparmioEP.Panel1.Controls.Add(Me.GridRisparmioEP)
        Me.SplitterRisparmioEP.Panel2MinSize = 500
        Me.SplitterRisparmioEP.Size = New System.Drawing.Size(687, 228)
        Me.SplitterRisparmioEP.SplitterDistance = 183
        Me.SplitterRisparmioEP.TabIndex = 1
        '
        'GridRisparmioEP
        '
        Me.GridRisparmioEP.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridRisparmioEP.AllowDrop = True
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
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridRisparmioEP.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridRisparmioEP.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisparmioEP.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisparmioEP.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.GridRisparmioEP.DefaultRowHeight = 18
        Me.GridRisparmioEP.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridRisparmioEP.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridRisparmioEP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisparmioEP.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridRisparmioEP.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridRisparmioEP.Location = New System.Drawing.Point(0, 0)
        Me.GridRisparmioEP.Name = "GridRisparmioEP"
        Me.GridRisparmioEP.OptimizeInsertRemoveCells = True
        Me.GridRisparmioEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridRisparmioEP.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisparmioEP.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridRisparmioEP.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridRisparmioEP.Size = New System.Drawing.Size(183, 225)
        Me.GridRisparmioEP.SmartSizeBox = False
        Me.GridRisparmioEP.TabIndex = 714
        Me.GridRisparmioEP.ThemeName = "Office2007Silver"
        Me.GridRisparmioEP.ThemesEnabled = True
        Me.GridRisparmioEP.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrRisultati_RisparmioEP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitterRisparmioEP)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_RisparmioEP"
        Me.Size = New System.Drawing.Size(687, 488)
        Me.SplitterRisparmioEP.Panel1.ResumeLayout(False)
        CType(Me.SplitterRisparmioEP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterRisparmioEP.ResumeLayout(False)
        CType(Me.GridRisparmioEP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitterRisparmioEP As System.Windows.Forms.SplitContainer
    Friend WithEvents GridRisparmioEP As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_RisparmioEP As Strumenti.Chart.ctrChartJS
End Class
