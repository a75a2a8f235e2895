<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Consip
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Me.GridConsip = New Syncfusion.Windows.Forms.Grid.GridControl()
		CType(Me.GridConsip, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GridConsip
		'
		Me.GridConsip.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.OnMouseOver
		Me.GridConsip.AllowDrop = True
		GridBaseStyle1.Name = "Header"
		GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
		GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
		GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
		GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
		GridBaseStyle1.StyleInfo.CellType = "Header"
		GridBaseStyle1.StyleInfo.Font.Bold = True
		GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle1.StyleInfo.Font.Size = 10.0!
		GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
		GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
		GridBaseStyle2.Name = "Standard"
		GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle2.StyleInfo.Font.Size = 10.0!
		GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
		GridBaseStyle3.Name = "Column Header"
		GridBaseStyle3.StyleInfo.BaseStyle = "Header"
		GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
		GridBaseStyle4.Name = "Row Header"
		GridBaseStyle4.StyleInfo.BaseStyle = "Header"
		GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle4.StyleInfo.Font.Size = 10.0!
		GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
		GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
		Me.GridConsip.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
		Me.GridConsip.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
		Me.GridConsip.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn)  _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource)  _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget)  _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
		Me.GridConsip.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Etched
		Me.GridConsip.DefaultRowHeight = 18
		Me.GridConsip.Dock = System.Windows.Forms.DockStyle.Top
		Me.GridConsip.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
		Me.GridConsip.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridConsip.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
		Me.GridConsip.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
		Me.GridConsip.Location = New System.Drawing.Point(0, 0)
		Me.GridConsip.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.GridConsip.Name = "GridConsip"
		Me.GridConsip.OptimizeInsertRemoveCells = True
		Me.GridConsip.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridConsip.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
		Me.GridConsip.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
		Me.GridConsip.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
		Me.GridConsip.Size = New System.Drawing.Size(610, 294)
		Me.GridConsip.SmartSizeBox = False
		Me.GridConsip.TabIndex = 715
		Me.GridConsip.ThemeName = "Office2007Silver"
		Me.GridConsip.ThemesEnabled = True
		Me.GridConsip.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
		'
		'ctrRisultati_Consip
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.GridConsip)
		Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.Name = "ctrRisultati_Consip"
		Me.Size = New System.Drawing.Size(610, 569)
		CType(Me.GridConsip, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents GridConsip As Syncfusion.Windows.Forms.Grid.GridControl

End Class
