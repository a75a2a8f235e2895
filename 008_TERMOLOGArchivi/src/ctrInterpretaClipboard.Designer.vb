<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrInterpretaClipboard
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
    Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
    Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
    Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl
    Me.PanelToolbar = New System.Windows.Forms.Panel
    Me.Line2 = New DevComponents.DotNetBar.Controls.Line
    Me.btnIncolla = New DevComponents.DotNetBar.ButtonX
    Me.Line1 = New DevComponents.DotNetBar.Controls.Line
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.txtClipboard = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.btnVisualizza = New DevComponents.DotNetBar.ButtonX
    Me.btnCalcola = New DevComponents.DotNetBar.ButtonX
    Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
    CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelToolbar.SuspendLayout()
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'foglio
    '
    Me.foglio.AllowDrop = True
    GridBaseStyle1.Name = "Standard"
    GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
    GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
    GridBaseStyle2.Name = "Header"
    GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
    GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
    GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
    GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
    GridBaseStyle2.StyleInfo.CellType = "Header"
    GridBaseStyle2.StyleInfo.Font.Bold = True
    GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
    GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
    GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
    GridBaseStyle3.Name = "Row Header"
    GridBaseStyle3.StyleInfo.BaseStyle = "Header"
    GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
    GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
    GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
    GridBaseStyle4.Name = "Column Header"
    GridBaseStyle4.StyleInfo.BaseStyle = "Header"
    GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
    GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    Me.foglio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
    Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
    Me.foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
    Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
    Me.foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
    Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
    GridCellInfo1.Col = 7
    GridCellInfo1.Row = 8
    GridCellInfo1.StyleInfo.Text = ""
    Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
    Me.foglio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
    Me.foglio.Location = New System.Drawing.Point(0, 0)
    Me.foglio.Name = "foglio"
    Me.foglio.Properties.Buttons3D = False
    Me.foglio.Properties.GridLineColor = System.Drawing.Color.LightGray
    Me.foglio.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
    Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
    Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
    Me.foglio.Size = New System.Drawing.Size(726, 173)
    Me.foglio.SmartSizeBox = False
    Me.foglio.TabIndex = 35
    Me.foglio.ThemeName = "Office2007Silver"
    Me.foglio.ThemesEnabled = True
    '
    'PanelToolbar
    '
    Me.PanelToolbar.Controls.Add(Me.NumericUpDown1)
    Me.PanelToolbar.Controls.Add(Me.btnCalcola)
    Me.PanelToolbar.Controls.Add(Me.btnVisualizza)
    Me.PanelToolbar.Controls.Add(Me.Line2)
    Me.PanelToolbar.Controls.Add(Me.btnIncolla)
    Me.PanelToolbar.Controls.Add(Me.Line1)
    Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelToolbar.Location = New System.Drawing.Point(0, 0)
    Me.PanelToolbar.Name = "PanelToolbar"
    Me.PanelToolbar.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
    Me.PanelToolbar.Size = New System.Drawing.Size(726, 30)
    Me.PanelToolbar.TabIndex = 36
    '
    'Line2
    '
    Me.Line2.Dock = System.Windows.Forms.DockStyle.Left
    Me.Line2.ForeColor = System.Drawing.Color.Silver
    Me.Line2.Location = New System.Drawing.Point(32, 2)
    Me.Line2.Name = "Line2"
    Me.Line2.Size = New System.Drawing.Size(3, 25)
    Me.Line2.TabIndex = 6
    Me.Line2.Text = "Line2"
    Me.Line2.VerticalLine = True
    '
    'btnIncolla
    '
    Me.btnIncolla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnIncolla.ColorTable = DevComponents.DotNetBar.eButtonColor.Lime
    Me.btnIncolla.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnIncolla.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnIncolla.Location = New System.Drawing.Point(0, 2)
    Me.btnIncolla.Name = "btnIncolla"
    Me.btnIncolla.Size = New System.Drawing.Size(32, 25)
    Me.btnIncolla.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2008
    Me.btnIncolla.Symbol = "57677"
    Me.btnIncolla.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.btnIncolla.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.btnIncolla.SymbolSize = 16.0!
    Me.btnIncolla.TabIndex = 1
    Me.btnIncolla.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
    Me.btnIncolla.Tooltip = "Converte il testo persente negli appunti in una tabella"
    '
    'Line1
    '
    Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Line1.ForeColor = System.Drawing.Color.Silver
    Me.Line1.Location = New System.Drawing.Point(0, 27)
    Me.Line1.Name = "Line1"
    Me.Line1.Size = New System.Drawing.Size(726, 3)
    Me.Line1.TabIndex = 3
    Me.Line1.Text = "Line1"
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 30)
    Me.SplitContainer1.Name = "SplitContainer1"
    Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.txtClipboard)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.foglio)
    Me.SplitContainer1.Size = New System.Drawing.Size(726, 337)
    Me.SplitContainer1.SplitterDistance = 160
    Me.SplitContainer1.TabIndex = 37
    '
    'txtClipboard
    '
    Me.txtClipboard.Border.Class = "TextBoxBorder"
    Me.txtClipboard.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.txtClipboard.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtClipboard.Location = New System.Drawing.Point(0, 0)
    Me.txtClipboard.Multiline = True
    Me.txtClipboard.Name = "txtClipboard"
    Me.txtClipboard.PreventEnterBeep = True
    Me.txtClipboard.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtClipboard.Size = New System.Drawing.Size(726, 160)
    Me.txtClipboard.TabIndex = 0
    '
    'btnVisualizza
    '
    Me.btnVisualizza.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnVisualizza.ColorTable = DevComponents.DotNetBar.eButtonColor.Lime
    Me.btnVisualizza.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnVisualizza.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnVisualizza.Location = New System.Drawing.Point(35, 2)
    Me.btnVisualizza.Name = "btnVisualizza"
    Me.btnVisualizza.Size = New System.Drawing.Size(32, 25)
    Me.btnVisualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2008
    Me.btnVisualizza.Symbol = "57679"
    Me.btnVisualizza.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.btnVisualizza.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.btnVisualizza.SymbolSize = 16.0!
    Me.btnVisualizza.TabIndex = 7
    Me.btnVisualizza.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
    Me.btnVisualizza.Tooltip = "Mostra/nasconde il testo che contiene la descrizione della struttura"
    '
    'btnCalcola
    '
    Me.btnCalcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnCalcola.ColorTable = DevComponents.DotNetBar.eButtonColor.Lime
    Me.btnCalcola.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnCalcola.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnCalcola.Location = New System.Drawing.Point(67, 2)
    Me.btnCalcola.Name = "btnCalcola"
    Me.btnCalcola.Size = New System.Drawing.Size(32, 25)
    Me.btnCalcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2008
    Me.btnCalcola.Symbol = "58348"
    Me.btnCalcola.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.btnCalcola.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.btnCalcola.SymbolSize = 16.0!
    Me.btnCalcola.TabIndex = 8
    Me.btnCalcola.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
    Me.btnCalcola.Tooltip = "Converte il testo in tabella"
    '
    'NumericUpDown1
    '
    Me.NumericUpDown1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.NumericUpDown1.Location = New System.Drawing.Point(213, 3)
    Me.NumericUpDown1.Name = "NumericUpDown1"
    Me.NumericUpDown1.Size = New System.Drawing.Size(66, 25)
    Me.NumericUpDown1.TabIndex = 9
    Me.NumericUpDown1.Value = New Decimal(New Integer() {5, 0, 0, 0})
    '
    'ctrInterpretaClipboard
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.SplitContainer1)
    Me.Controls.Add(Me.PanelToolbar)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    Me.Name = "ctrInterpretaClipboard"
    Me.Size = New System.Drawing.Size(726, 367)
    CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelToolbar.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.ResumeLayout(False)
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
  Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
  Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents btnIncolla As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
  Friend WithEvents btnCalcola As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnVisualizza As DevComponents.DotNetBar.ButtonX
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents txtClipboard As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

End Class
