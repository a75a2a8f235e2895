<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSI_Connessioni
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
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.gridZoneSI = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTitoloGriglia = New System.Windows.Forms.Label()
        Me.cmbView = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstColonne = New System.Windows.Forms.CheckedListBox()
        Me.PanelColonne = New System.Windows.Forms.Panel()
        CType(Me.gridZoneSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelColonne.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridZoneSI
        '
        GridBaseStyle3.Name = "Standard"
        GridBaseStyle3.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Row Header"
        GridBaseStyle2.StyleInfo.BaseStyle = "Header"
        GridBaseStyle2.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridZoneSI.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle3, GridBaseStyle1, GridBaseStyle2, GridBaseStyle4})
        Me.gridZoneSI.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridZoneSI.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridZoneSI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridZoneSI.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.gridZoneSI.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 8.25!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridZoneSI.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo3})
        Me.gridZoneSI.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridZoneSI.Location = New System.Drawing.Point(0, 154)
        Me.gridZoneSI.Name = "gridZoneSI"
        Me.gridZoneSI.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridZoneSI.Properties.RowHeaders = False
        Me.gridZoneSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridZoneSI.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridZoneSI.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridZoneSI.ShowRowHeaders = False
        Me.gridZoneSI.Size = New System.Drawing.Size(1176, 424)
        Me.gridZoneSI.SmartSizeBox = False
        Me.gridZoneSI.TabIndex = 1
        Me.gridZoneSI.UseRightToLeftCompatibleTextBox = True
        Me.gridZoneSI.Visible = False
        Me.gridZoneSI.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelTop.Controls.Add(Me.PanelColonne)
        Me.PanelTop.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1176, 154)
        Me.PanelTop.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button2.Location = New System.Drawing.Point(559, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "colonne"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTitoloGriglia)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbView)
        Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBarX1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1176, 41)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'lblTitoloGriglia
        '
        Me.lblTitoloGriglia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTitoloGriglia.AutoSize = True
        Me.lblTitoloGriglia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTitoloGriglia.ForeColor = System.Drawing.Color.Gray
        Me.lblTitoloGriglia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitoloGriglia.Location = New System.Drawing.Point(3, 11)
        Me.lblTitoloGriglia.Name = "lblTitoloGriglia"
        Me.lblTitoloGriglia.Size = New System.Drawing.Size(268, 19)
        Me.lblTitoloGriglia.TabIndex = 0
        Me.lblTitoloGriglia.Text = "Elenco delle zone e dei sistemi impiantistici"
        '
        'cmbView
        '
        Me.cmbView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbView.DisplayMember = "Text"
        Me.cmbView.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbView.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbView.FormattingEnabled = True
        Me.cmbView.ItemHeight = 19
        Me.cmbView.Location = New System.Drawing.Point(277, 8)
        Me.cmbView.Name = "cmbView"
        Me.cmbView.Size = New System.Drawing.Size(261, 25)
        Me.cmbView.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbView.TabIndex = 2
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ProgressBarX1.Location = New System.Drawing.Point(544, 8)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(400, 24)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX1.TabIndex = 2
        Me.ProgressBarX1.Text = "creazione elenco in corso..."
        Me.ProgressBarX1.TextVisible = True
        Me.ProgressBarX1.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button1.Location = New System.Drawing.Point(559, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 29)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Applica"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lstColonne
        '
        Me.lstColonne.CheckOnClick = True
        Me.lstColonne.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lstColonne.FormattingEnabled = True
        Me.lstColonne.Location = New System.Drawing.Point(18, 9)
        Me.lstColonne.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.lstColonne.MultiColumn = True
        Me.lstColonne.Name = "lstColonne"
        Me.lstColonne.Size = New System.Drawing.Size(513, 84)
        Me.lstColonne.TabIndex = 1
        Me.lstColonne.Visible = False
        '
        'PanelColonne
        '
        Me.PanelColonne.AutoSize = True
        Me.PanelColonne.Controls.Add(Me.Button2)
        Me.PanelColonne.Controls.Add(Me.Button1)
        Me.PanelColonne.Controls.Add(Me.lstColonne)
        Me.PanelColonne.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelColonne.Location = New System.Drawing.Point(0, 41)
        Me.PanelColonne.Name = "PanelColonne"
        Me.PanelColonne.Size = New System.Drawing.Size(1176, 113)
        Me.PanelColonne.TabIndex = 6
        '
        'ctrSI_Connessioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridZoneSI)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrSI_Connessioni"
        Me.Size = New System.Drawing.Size(1176, 578)
        CType(Me.gridZoneSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.PanelColonne.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridZoneSI As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents cmbView As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lstColonne As CheckedListBox
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lblTitoloGriglia As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents PanelColonne As Panel
End Class
