<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStruttureLista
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
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRicarica = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonX()
        Me.cmbStrutture = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.gridStrutture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.PanelErrore = New System.Windows.Forms.Panel()
        Me.lblErrore = New System.Windows.Forms.Label()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelTop.SuspendLayout()
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGriglia.SuspendLayout()
        Me.PanelErrore.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ButtonX1)
        Me.PanelTop.Controls.Add(Me.btnRicarica)
        Me.PanelTop.Controls.Add(Me.btnSalva)
        Me.PanelTop.Controls.Add(Me.cmbStrutture)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(778, 48)
        Me.PanelTop.TabIndex = 0
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Location = New System.Drawing.Point(553, 13)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(134, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem7})
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = "Codici automatici"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "New Item"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "New Item"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "New Item"
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.Text = "New Item"
        '
        'btnRicarica
        '
        Me.btnRicarica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRicarica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRicarica.Location = New System.Drawing.Point(472, 14)
        Me.btnRicarica.Name = "btnRicarica"
        Me.btnRicarica.Size = New System.Drawing.Size(75, 23)
        Me.btnRicarica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRicarica.TabIndex = 1
        Me.btnRicarica.Text = "Ricarica"
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSalva.Location = New System.Drawing.Point(391, 14)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(75, 23)
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalva.TabIndex = 1
        Me.btnSalva.Text = "Salva"
        '
        'cmbStrutture
        '
        Me.cmbStrutture.DisplayMember = "Text"
        Me.cmbStrutture.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStrutture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStrutture.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbStrutture.FormattingEnabled = True
        Me.cmbStrutture.ItemHeight = 19
        Me.cmbStrutture.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem5, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbStrutture.Location = New System.Drawing.Point(10, 13)
        Me.cmbStrutture.Name = "cmbStrutture"
        Me.cmbStrutture.Size = New System.Drawing.Size(375, 25)
        Me.cmbStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStrutture.TabIndex = 0
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Strutture opache con stratigrafia"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Strutture opache senza stratigrafia"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Serramenti"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Ponti termici"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Pavimenti"
        '
        'gridStrutture
        '
        Me.gridStrutture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Immediate
        Me.gridStrutture.AllowDrop = True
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
        Me.gridStrutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridStrutture.ColCount = 3
        Me.gridStrutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridStrutture.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridStrutture.DefaultColWidth = 38
        Me.gridStrutture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard
        Me.gridStrutture.DefaultRowHeight = 18
        Me.gridStrutture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridStrutture.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.gridStrutture.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.gridStrutture.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridStrutture.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridStrutture.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridStrutture.Location = New System.Drawing.Point(10, 0)
        Me.gridStrutture.Name = "gridStrutture"
        Me.gridStrutture.OptimizeInsertRemoveCells = True
        Me.gridStrutture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridStrutture.RowCount = 0
        Me.gridStrutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridStrutture.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsString
        Me.gridStrutture.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.AlwaysVisible
        Me.gridStrutture.Size = New System.Drawing.Size(758, 317)
        Me.gridStrutture.SmartSizeBox = False
        Me.gridStrutture.TabIndex = 1
        Me.gridStrutture.ThemeName = "Office2007Silver"
        Me.gridStrutture.ThemesEnabled = True
        Me.gridStrutture.Visible = False
        Me.gridStrutture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'PanelGriglia
        '
        Me.PanelGriglia.Controls.Add(Me.gridStrutture)
        Me.PanelGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGriglia.Location = New System.Drawing.Point(0, 76)
        Me.PanelGriglia.Name = "PanelGriglia"
        Me.PanelGriglia.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.PanelGriglia.Size = New System.Drawing.Size(778, 327)
        Me.PanelGriglia.TabIndex = 2
        '
        'PanelErrore
        '
        Me.PanelErrore.AutoSize = True
        Me.PanelErrore.Controls.Add(Me.lblErrore)
        Me.PanelErrore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelErrore.Location = New System.Drawing.Point(0, 48)
        Me.PanelErrore.Name = "PanelErrore"
        Me.PanelErrore.Size = New System.Drawing.Size(778, 28)
        Me.PanelErrore.TabIndex = 2
        Me.PanelErrore.Visible = False
        '
        'lblErrore
        '
        Me.lblErrore.AutoSize = True
        Me.lblErrore.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblErrore.ForeColor = System.Drawing.Color.Red
        Me.lblErrore.Location = New System.Drawing.Point(10, 4)
        Me.lblErrore.Name = "lblErrore"
        Me.lblErrore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.lblErrore.Size = New System.Drawing.Size(326, 24)
        Me.lblErrore.TabIndex = 0
        Me.lblErrore.Text = "Ci sono degli errori, correggili prima di salvare"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.GlobalItem = False
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "ButtonItem4"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.GlobalItem = False
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "ButtonItem5"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.GlobalItem = False
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "ButtonItem6"
        '
        'ctrStruttureLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGriglia)
        Me.Controls.Add(Me.PanelErrore)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrStruttureLista"
        Me.Size = New System.Drawing.Size(778, 403)
        Me.PanelTop.ResumeLayout(False)
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGriglia.ResumeLayout(False)
        Me.PanelErrore.ResumeLayout(False)
        Me.PanelErrore.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents gridStrutture As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnRicarica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbStrutture As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents PanelErrore As System.Windows.Forms.Panel
    Friend WithEvents lblErrore As System.Windows.Forms.Label
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem

End Class
