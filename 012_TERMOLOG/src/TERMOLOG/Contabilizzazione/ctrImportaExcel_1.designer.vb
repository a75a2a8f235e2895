Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImportaExcel_1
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.txtNomeFileExcel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PanelFoglioCalcolo = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridCondominio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkEliminaUI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelMain.SuspendLayout()
        Me.PanelFoglioCalcolo.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridCondominio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.txtNomeFileExcel)
        Me.PanelMain.Controls.Add(Me.LinkLabel2)
        Me.PanelMain.Controls.Add(Me.PanelFoglioCalcolo)
        Me.PanelMain.Controls.Add(Me.chkEliminaUI)
        Me.PanelMain.Controls.Add(Me.lblFile)
        Me.PanelMain.Controls.Add(Me.GridControl1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(874, 434)
        Me.PanelMain.TabIndex = 48
        '
        'txtNomeFileExcel
        '
        '
        '
        '
        Me.txtNomeFileExcel.Border.Class = "TextBoxBorder"
        Me.txtNomeFileExcel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeFileExcel.ButtonCustom.Visible = True
        Me.txtNomeFileExcel.ButtonCustom2.Visible = True
        Me.txtNomeFileExcel.Location = New System.Drawing.Point(20, 32)
        Me.txtNomeFileExcel.Name = "txtNomeFileExcel"
        Me.txtNomeFileExcel.PreventEnterBeep = True
        Me.txtNomeFileExcel.ReadOnly = True
        Me.txtNomeFileExcel.Size = New System.Drawing.Size(540, 21)
        Me.txtNomeFileExcel.TabIndex = 54
        Me.txtNomeFileExcel.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNomeFileExcel.WatermarkText = "seleziona un file..."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(375, 16)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(185, 13)
        Me.LinkLabel2.TabIndex = 49
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Clicca qui per visualizzare un esempio"
        '
        'PanelFoglioCalcolo
        '
        Me.PanelFoglioCalcolo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelFoglioCalcolo.BackColor = System.Drawing.Color.White
        Me.PanelFoglioCalcolo.Controls.Add(Me.PanelWait)
        Me.PanelFoglioCalcolo.Controls.Add(Me.PanelGrid)
        Me.PanelFoglioCalcolo.Controls.Add(Me.PanelTitolo)
        Me.PanelFoglioCalcolo.Location = New System.Drawing.Point(20, 81)
        Me.PanelFoglioCalcolo.Name = "PanelFoglioCalcolo"
        Me.PanelFoglioCalcolo.Size = New System.Drawing.Size(830, 340)
        Me.PanelFoglioCalcolo.TabIndex = 2
        Me.PanelFoglioCalcolo.Visible = False
        '
        'PanelWait
        '
        Me.PanelWait.Controls.Add(Me.Label14)
        Me.PanelWait.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelWait.Location = New System.Drawing.Point(0, 26)
        Me.PanelWait.Name = "PanelWait"
        Me.PanelWait.Size = New System.Drawing.Size(830, 314)
        Me.PanelWait.TabIndex = 16
        Me.PanelWait.Visible = False
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(830, 314)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Importazione in corso: attendere..."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridCondominio)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 26)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelGrid.Size = New System.Drawing.Size(830, 314)
        Me.PanelGrid.TabIndex = 17
        '
        'gridCondominio
        '
        Me.gridCondominio.BackColor = System.Drawing.Color.WhiteSmoke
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
        Me.gridCondominio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridCondominio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCondominio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FrameBarsVariable
        Me.gridCondominio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCondominio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridCondominio.Location = New System.Drawing.Point(1, 1)
        Me.gridCondominio.Name = "gridCondominio"
        Me.gridCondominio.Properties.ColHeaders = False
        Me.gridCondominio.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridCondominio.Properties.RowHeaders = False
        Me.gridCondominio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridCondominio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridCondominio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridCondominio.ShowColumnHeaders = False
        Me.gridCondominio.ShowRowHeaders = False
        Me.gridCondominio.Size = New System.Drawing.Size(828, 312)
        Me.gridCondominio.SmartSizeBox = False
        Me.gridCondominio.TabIndex = 13
        Me.gridCondominio.UseRightToLeftCompatibleTextBox = True
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.Label2)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(830, 26)
        Me.PanelTitolo.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Label2.Size = New System.Drawing.Size(217, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Anteprima del foglio di calcolo che importerò"
        '
        'chkEliminaUI
        '
        Me.chkEliminaUI.AutoSize = True
        '
        '
        '
        Me.chkEliminaUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEliminaUI.Checked = True
        Me.chkEliminaUI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEliminaUI.CheckValue = "Y"
        Me.chkEliminaUI.Location = New System.Drawing.Point(20, 59)
        Me.chkEliminaUI.Name = "chkEliminaUI"
        Me.chkEliminaUI.Size = New System.Drawing.Size(332, 16)
        Me.chkEliminaUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkEliminaUI.TabIndex = 45
        Me.chkEliminaUI.Text = "Elimina gli edifici e gli appartamenti esistenti prima di importare"
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFile.Location = New System.Drawing.Point(17, 16)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(210, 13)
        Me.lblFile.TabIndex = 48
        Me.lblFile.Text = "Seleziona il foglio di calcolo da importare..."
        '
        'GridControl1
        '
        GridBaseStyle7.Name = "Standard"
        GridBaseStyle7.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle8.Name = "Header"
        GridBaseStyle8.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle8.StyleInfo.CellType = "Header"
        GridBaseStyle8.StyleInfo.Font.Bold = True
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle9.Name = "Row Header"
        GridBaseStyle9.StyleInfo.BaseStyle = "Header"
        GridBaseStyle9.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.Name = "Column Header"
        GridBaseStyle10.StyleInfo.BaseStyle = "Header"
        GridBaseStyle10.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle7, GridBaseStyle8, GridBaseStyle9, GridBaseStyle10})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FrameBarsVariable
        Me.GridControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControl1.Location = New System.Drawing.Point(548, 304)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Properties.ColHeaders = False
        Me.GridControl1.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.GridControl1.Properties.RowHeaders = False
        Me.GridControl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl1.ShowColumnHeaders = False
        Me.GridControl1.ShowRowHeaders = False
        Me.GridControl1.Size = New System.Drawing.Size(329, 117)
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.TabIndex = 50
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        Me.GridControl1.Visible = False
        '
        'ctrImportaExcel_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrImportaExcel_1"
        Me.Size = New System.Drawing.Size(874, 434)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelFoglioCalcolo.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridCondominio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelFoglioCalcolo As System.Windows.Forms.Panel
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridCondominio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEliminaUI As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents txtNomeFileExcel As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
