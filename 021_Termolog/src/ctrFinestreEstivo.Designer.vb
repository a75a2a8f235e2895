<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFinestreEstivo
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFinestreEstivo))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelEstivo = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblTapparellaAbbassata = New System.Windows.Forms.Label()
        Me.GridTapparellaAbbassata = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelEstivo.SuspendLayout()
        CType(Me.GridTapparellaAbbassata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelEstivo
        '
        Me.PanelEstivo.Controls.Add(Me.LabelX2)
        Me.PanelEstivo.Controls.Add(Me.lblTapparellaAbbassata)
        Me.PanelEstivo.Controls.Add(Me.GridTapparellaAbbassata)
        resources.ApplyResources(Me.PanelEstivo, "PanelEstivo")
        Me.PanelEstivo.Name = "PanelEstivo"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Name = "LabelX2"
        '
        'lblTapparellaAbbassata
        '
        resources.ApplyResources(Me.lblTapparellaAbbassata, "lblTapparellaAbbassata")
        Me.lblTapparellaAbbassata.BackColor = System.Drawing.Color.White
        Me.lblTapparellaAbbassata.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTapparellaAbbassata.ForeColor = System.Drawing.Color.Black
        Me.lblTapparellaAbbassata.Name = "lblTapparellaAbbassata"
        '
        'GridTapparellaAbbassata
        '
        Me.GridTapparellaAbbassata.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Fast
        Me.GridTapparellaAbbassata.AllowDrop = True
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTapparellaAbbassata.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTapparellaAbbassata.ColCount = 18
        Me.GridTapparellaAbbassata.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTapparellaAbbassata.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.MoveCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.MoveCurrentCell) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.MouseDownSelect) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.NativeDrag) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragDropCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridTapparellaAbbassata.DefaultColWidth = 29
        Me.GridTapparellaAbbassata.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridTapparellaAbbassata.DefaultRowHeight = 18
        Me.GridTapparellaAbbassata.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Loop
        Me.GridTapparellaAbbassata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTapparellaAbbassata.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.GridTapparellaAbbassata.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.GridTapparellaAbbassata, "GridTapparellaAbbassata")
        Me.GridTapparellaAbbassata.Name = "GridTapparellaAbbassata"
        Me.GridTapparellaAbbassata.OptimizeInsertRemoveCells = True
        Me.GridTapparellaAbbassata.RowCount = 1
        Me.GridTapparellaAbbassata.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTapparellaAbbassata.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeStyles
        Me.GridTapparellaAbbassata.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.None
        Me.GridTapparellaAbbassata.SmartSizeBox = False
        Me.GridTapparellaAbbassata.ThemeName = "Office2007Silver"
        Me.GridTapparellaAbbassata.ThemesEnabled = True
        Me.GridTapparellaAbbassata.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrFinestreEstivo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelEstivo)
        Me.Name = "ctrFinestreEstivo"
        Me.PanelEstivo.ResumeLayout(False)
        Me.PanelEstivo.PerformLayout()
        CType(Me.GridTapparellaAbbassata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelEstivo As System.Windows.Forms.Panel
    Public WithEvents lblTapparellaAbbassata As Label
    Friend WithEvents GridTapparellaAbbassata As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
End Class
