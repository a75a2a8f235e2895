<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRaccomandazioni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.gridRaccomandazioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelBack = New System.Windows.Forms.Panel()
        Me.btnFinestraRacc = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnApri = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.btnReload = New DevComponents.DotNetBar.ButtonX()
        Me.btnGiu = New DevComponents.DotNetBar.ButtonX()
        Me.btnSu = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonX()
        Me.btnInsert = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        CType(Me.gridRaccomandazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBack.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelToolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridRaccomandazioni
        '
        Me.gridRaccomandazioni.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.gridRaccomandazioni.BackColor = System.Drawing.Color.White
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
        Me.gridRaccomandazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridRaccomandazioni.ColCount = 2
        Me.gridRaccomandazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridRaccomandazioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.gridRaccomandazioni.DefaultRowHeight = 20
        Me.gridRaccomandazioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridRaccomandazioni.Font = New System.Drawing.Font("Tahoma", 9.0!)
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Tahoma"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridRaccomandazioni.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridRaccomandazioni.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Metro
        Me.gridRaccomandazioni.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016White
        Me.gridRaccomandazioni.Location = New System.Drawing.Point(0, 64)
        Me.gridRaccomandazioni.MetroScrollBars = True
        Me.gridRaccomandazioni.Name = "gridRaccomandazioni"
        Me.gridRaccomandazioni.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.gridRaccomandazioni.Properties.RowHeaders = False
        Me.gridRaccomandazioni.RowCount = 0
        Me.gridRaccomandazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.gridRaccomandazioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridRaccomandazioni.ShowRowHeaders = False
        Me.gridRaccomandazioni.Size = New System.Drawing.Size(660, 165)
        Me.gridRaccomandazioni.SmartSizeBox = False
        Me.gridRaccomandazioni.TabIndex = 2
        Me.gridRaccomandazioni.ThemeName = "Metro"
        Me.gridRaccomandazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'PanelBack
        '
        Me.PanelBack.Controls.Add(Me.btnFinestraRacc)
        Me.PanelBack.Controls.Add(Me.Line1)
        Me.PanelBack.Controls.Add(Me.btnApri)
        Me.PanelBack.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBack.Location = New System.Drawing.Point(0, 229)
        Me.PanelBack.Name = "PanelBack"
        Me.PanelBack.Size = New System.Drawing.Size(660, 35)
        Me.PanelBack.TabIndex = 4
        '
        'btnFinestraRacc
        '
        Me.btnFinestraRacc.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFinestraRacc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnFinestraRacc.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnFinestraRacc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFinestraRacc.FocusCuesEnabled = False
        Me.btnFinestraRacc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnFinestraRacc.Location = New System.Drawing.Point(617, 7)
        Me.btnFinestraRacc.Name = "btnFinestraRacc"
        Me.btnFinestraRacc.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnFinestraRacc.Size = New System.Drawing.Size(40, 24)
        Me.btnFinestraRacc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnFinestraRacc.Symbol = "57425"
        Me.btnFinestraRacc.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnFinestraRacc.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnFinestraRacc.TabIndex = 37
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(660, 1)
        Me.Line1.TabIndex = 36
        Me.Line1.Text = "Line1"
        '
        'btnApri
        '
        Me.btnApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApri.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnApri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApri.FocusCuesEnabled = False
        Me.btnApri.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnApri.Location = New System.Drawing.Point(261, 6)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnApri.Size = New System.Drawing.Size(139, 24)
        Me.btnApri.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnApri.TabIndex = 2
        Me.btnApri.Text = "Torna ai risultati"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.Label9)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 64)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(660, 165)
        Me.PanelMain.TabIndex = 31
        Me.PanelMain.Visible = False
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(660, 165)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "nessuna raccomandazione prevista"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Controls.Add(Me.btnReload)
        Me.PanelToolbar.Controls.Add(Me.btnGiu)
        Me.PanelToolbar.Controls.Add(Me.btnSu)
        Me.PanelToolbar.Controls.Add(Me.btnElimina)
        Me.PanelToolbar.Controls.Add(Me.btnDuplica)
        Me.PanelToolbar.Controls.Add(Me.btnInsert)
        Me.PanelToolbar.Controls.Add(Me.btnNuovo)
        Me.PanelToolbar.Controls.Add(Me.btnSalva)
        Me.PanelToolbar.Controls.Add(Me.Line2)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar.Location = New System.Drawing.Point(0, 30)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Size = New System.Drawing.Size(660, 34)
        Me.PanelToolbar.TabIndex = 32
        '
        'btnReload
        '
        Me.btnReload.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReload.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnReload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReload.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnReload.FocusCuesEnabled = False
        Me.btnReload.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnReload.Location = New System.Drawing.Point(580, 0)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnReload.Size = New System.Drawing.Size(40, 30)
        Me.btnReload.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnReload.Symbol = "57410"
        Me.btnReload.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnReload.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnReload.TabIndex = 46
        '
        'btnGiu
        '
        Me.btnGiu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGiu.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnGiu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGiu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnGiu.FocusCuesEnabled = False
        Me.btnGiu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnGiu.Location = New System.Drawing.Point(200, 0)
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnGiu.Size = New System.Drawing.Size(40, 30)
        Me.btnGiu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnGiu.Symbol = "57944"
        Me.btnGiu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnGiu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnGiu.TabIndex = 41
        '
        'btnSu
        '
        Me.btnSu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSu.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSu.FocusCuesEnabled = False
        Me.btnSu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSu.Location = New System.Drawing.Point(160, 0)
        Me.btnSu.Name = "btnSu"
        Me.btnSu.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnSu.Size = New System.Drawing.Size(40, 30)
        Me.btnSu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSu.Symbol = "57946"
        Me.btnSu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnSu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnSu.TabIndex = 40
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnElimina.FocusCuesEnabled = False
        Me.btnElimina.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnElimina.Location = New System.Drawing.Point(120, 0)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnElimina.Size = New System.Drawing.Size(40, 30)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnElimina.Symbol = "57676"
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina.TabIndex = 39
        '
        'btnDuplica
        '
        Me.btnDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDuplica.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDuplica.FocusCuesEnabled = False
        Me.btnDuplica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnDuplica.Location = New System.Drawing.Point(80, 0)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnDuplica.Size = New System.Drawing.Size(40, 30)
        Me.btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDuplica.Symbol = "57677"
        Me.btnDuplica.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDuplica.TabIndex = 45
        '
        'btnInsert
        '
        Me.btnInsert.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnInsert.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnInsert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInsert.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInsert.FocusCuesEnabled = False
        Me.btnInsert.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnInsert.Location = New System.Drawing.Point(40, 0)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnInsert.Size = New System.Drawing.Size(40, 30)
        Me.btnInsert.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnInsert.Symbol = "57672"
        Me.btnInsert.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnInsert.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnInsert.TabIndex = 42
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnNuovo.Location = New System.Drawing.Point(0, 0)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnNuovo.Size = New System.Drawing.Size(40, 30)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNuovo.Symbol = "57933"
        Me.btnNuovo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovo.TabIndex = 38
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSalva.FocusCuesEnabled = False
        Me.btnSalva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSalva.Location = New System.Drawing.Point(620, 0)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnSalva.Size = New System.Drawing.Size(40, 30)
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnSalva.Symbol = "57697"
        Me.btnSalva.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnSalva.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnSalva.TabIndex = 43
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 30)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(660, 4)
        Me.Line2.TabIndex = 44
        Me.Line2.Text = "Line2"
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(660, 30)
        Me.CtrRisultati_Header1.TabIndex = 3
        Me.CtrRisultati_Header1.Titolo = "Raccomandazioni pratiche"
        '
        'ctrRaccomandazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridRaccomandazioni)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelBack)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRaccomandazioni"
        Me.Size = New System.Drawing.Size(660, 264)
        CType(Me.gridRaccomandazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBack.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelToolbar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridRaccomandazioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents btnApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnFinestraRacc As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents btnGiu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnInsert As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnReload As DevComponents.DotNetBar.ButtonX

End Class
