<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStrutture_Wizard_Serramenti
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelDimensioni = New System.Windows.Forms.Panel()
        Me.gridFinestre = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmbTelaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbVetro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkCassonetti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCAssonettiIsolati = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbChiusure = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTende = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelDimensioni.SuspendLayout()
        CType(Me.gridFinestre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelDimensioni, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTelaio, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbVetro, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCassonetti, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkCAssonettiIsolati, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbChiusure, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkTende, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(954, 591)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'PanelDimensioni
        '
        Me.PanelDimensioni.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelDimensioni, 5)
        Me.PanelDimensioni.Controls.Add(Me.gridFinestre)
        Me.PanelDimensioni.Controls.Add(Me.ToolStrip1)
        Me.PanelDimensioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDimensioni.Location = New System.Drawing.Point(3, 211)
        Me.PanelDimensioni.Name = "PanelDimensioni"
        Me.PanelDimensioni.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDimensioni.Size = New System.Drawing.Size(948, 377)
        Me.PanelDimensioni.TabIndex = 49
        '
        'gridFinestre
        '
        Me.gridFinestre.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.gridFinestre.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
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
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridFinestre.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridFinestre.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 27)})
        Me.gridFinestre.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridFinestre.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridFinestre.DefaultRowHeight = 22
        Me.gridFinestre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFinestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridFinestre.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridFinestre.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridFinestre.Location = New System.Drawing.Point(1, 48)
        Me.gridFinestre.Name = "gridFinestre"
        Me.gridFinestre.OptimizeInsertRemoveCells = True
        Me.gridFinestre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridFinestre.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridFinestre.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridFinestre.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridFinestre.Size = New System.Drawing.Size(946, 328)
        Me.gridFinestre.SmartSizeBox = False
        Me.gridFinestre.TabIndex = 1
        Me.gridFinestre.ThemeName = "Office2007Silver"
        Me.gridFinestre.ThemesEnabled = True
        Me.gridFinestre.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungi, Me.btnElimina, Me.btnDuplica, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(946, 47)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuovo.Image = My.Resources.Resources.Add_16x16
        Me.btnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(44, 44)
        Me.btnNuovo.Text = "ToolStripButton1"
        Me.btnNuovo.ToolTipText = "ToolStripButton1"
        '
        'btnAggiungi
        '
        Me.btnAggiungi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAggiungi.Image = My.Resources.Resources.Add_16x16
        Me.btnAggiungi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(44, 44)
        Me.btnAggiungi.Text = "ToolStripButton1"
        Me.btnAggiungi.ToolTipText = "ToolStripButton1"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Image = My.Resources.Resources.Add_16x16
        Me.btnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(44, 44)
        Me.btnElimina.Text = "ToolStripButton2"
        Me.btnElimina.ToolTipText = "ToolStripButton2"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDuplica.Image = My.Resources.Resources.Add_16x16
        Me.btnDuplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(44, 44)
        Me.btnDuplica.Text = "ToolStripButton1"
        Me.btnDuplica.ToolTipText = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'cmbTelaio
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTelaio, 2)
        Me.cmbTelaio.DisplayMember = "Text"
        Me.cmbTelaio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTelaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTelaio.ForeColor = System.Drawing.Color.Black
        Me.cmbTelaio.FormattingEnabled = True
        Me.cmbTelaio.ItemHeight = 19
        Me.cmbTelaio.Location = New System.Drawing.Point(95, 4)
        Me.cmbTelaio.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTelaio.Name = "cmbTelaio"
        Me.cmbTelaio.Size = New System.Drawing.Size(409, 25)
        Me.cmbTelaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.cmbTelaio.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 20)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Telaio"
        '
        'cmbVetro
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbVetro, 2)
        Me.cmbVetro.DisplayMember = "Text"
        Me.cmbVetro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbVetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVetro.ForeColor = System.Drawing.Color.Black
        Me.cmbVetro.FormattingEnabled = True
        Me.cmbVetro.ItemHeight = 19
        Me.cmbVetro.Location = New System.Drawing.Point(95, 64)
        Me.cmbVetro.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbVetro.Name = "cmbVetro"
        Me.cmbVetro.Size = New System.Drawing.Size(409, 25)
        Me.cmbVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.cmbVetro.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 80)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Vetro"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 140)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Chiusure"
        '
        'chkCassonetti
        '
        Me.chkCassonetti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCassonetti.AutoSize = True
        '
        '
        '
        Me.chkCassonetti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCassonetti.FocusCuesEnabled = False
        Me.chkCassonetti.Location = New System.Drawing.Point(4, 184)
        Me.chkCassonetti.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCassonetti.Name = "chkCassonetti"
        Me.chkCassonetti.Size = New System.Drawing.Size(83, 20)
        Me.chkCassonetti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.chkCassonetti.TabIndex = 3
        Me.chkCassonetti.Text = "Cassonetti"
        '
        'chkCAssonettiIsolati
        '
        Me.chkCAssonettiIsolati.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCAssonettiIsolati.AutoSize = True
        '
        '
        '
        Me.chkCAssonettiIsolati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCAssonettiIsolati.Enabled = False
        Me.chkCAssonettiIsolati.FocusCuesEnabled = False
        Me.chkCAssonettiIsolati.Location = New System.Drawing.Point(95, 184)
        Me.chkCAssonettiIsolati.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCAssonettiIsolati.Name = "chkCAssonettiIsolati"
        Me.chkCAssonettiIsolati.Size = New System.Drawing.Size(57, 20)
        Me.chkCAssonettiIsolati.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.chkCAssonettiIsolati.TabIndex = 4
        Me.chkCAssonettiIsolati.Text = "isolati"
        '
        'cmbChiusure
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbChiusure, 2)
        Me.cmbChiusure.DisplayMember = "Text"
        Me.cmbChiusure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbChiusure.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusure.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusure.FormattingEnabled = True
        Me.cmbChiusure.ItemHeight = 19
        Me.cmbChiusure.Location = New System.Drawing.Point(95, 124)
        Me.cmbChiusure.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbChiusure.Name = "cmbChiusure"
        Me.cmbChiusure.Size = New System.Drawing.Size(409, 25)
        Me.cmbChiusure.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.cmbChiusure.TabIndex = 2
        '
        'chkTende
        '
        Me.chkTende.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTende.AutoSize = True
        '
        '
        '
        Me.chkTende.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTende.FocusCuesEnabled = False
        Me.chkTende.Location = New System.Drawing.Point(512, 140)
        Me.chkTende.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTende.Name = "chkTende"
        Me.chkTende.Size = New System.Drawing.Size(59, 20)
        Me.chkTende.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.chkTende.TabIndex = 11
        Me.chkTende.Text = "Tende"
        '
        'ctrStrutture_Wizard_Serramenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrStrutture_Wizard_Serramenti"
        Me.Size = New System.Drawing.Size(954, 591)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelDimensioni.ResumeLayout(False)
        Me.PanelDimensioni.PerformLayout()
        CType(Me.gridFinestre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmbTelaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbVetro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkCassonetti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCAssonettiIsolati As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbChiusure As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTende As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelDimensioni As Panel
    Friend WithEvents gridFinestre As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovo As ToolStripButton
    Friend WithEvents btnAggiungi As ToolStripButton
    Friend WithEvents btnElimina As ToolStripButton
    Friend WithEvents btnDuplica As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
