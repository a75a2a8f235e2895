<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_SondaNumerica
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_SondaNumerica))
        Me.ExpandablePanelRisultatiSonda = New DevComponents.DotNetBar.ExpandablePanel()
        Me.gridSonda = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DatePickSonda = New RensaTra.Controlli.LogicalDatePicker(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ExpandablePanelStruttura = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrMotoreOrario_DatiStruttura1 = New Termolog.ctrMotoreOrario_DatiStruttura()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip_GridCalcolo = New System.Windows.Forms.ToolStrip()
        Me.btnEsporta_Calcolo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampa_Calcolo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ExpandablePanelRisultatiSonda.SuspendLayout()
        CType(Me.gridSonda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ExpandablePanelStruttura.SuspendLayout()
        Me.ToolStrip_GridCalcolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanelRisultatiSonda
        '
        Me.ExpandablePanelRisultatiSonda.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRisultatiSonda.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRisultatiSonda.Controls.Add(Me.gridSonda)
        Me.ExpandablePanelRisultatiSonda.Controls.Add(Me.Panel3)
        Me.ExpandablePanelRisultatiSonda.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRisultatiSonda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpandablePanelRisultatiSonda.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRisultatiSonda.Location = New System.Drawing.Point(0, 127)
        Me.ExpandablePanelRisultatiSonda.Name = "ExpandablePanelRisultatiSonda"
        Me.ExpandablePanelRisultatiSonda.Size = New System.Drawing.Size(966, 412)
        Me.ExpandablePanelRisultatiSonda.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRisultatiSonda.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRisultatiSonda.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRisultatiSonda.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRisultatiSonda.Style.GradientAngle = 90
        Me.ExpandablePanelRisultatiSonda.TabIndex = 112
        Me.ExpandablePanelRisultatiSonda.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRisultatiSonda.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRisultatiSonda.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRisultatiSonda.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRisultatiSonda.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRisultatiSonda.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelRisultatiSonda.TitleText = "Risultati di calcolo della sonda"
        '
        'gridSonda
        '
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridSonda.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridSonda.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridSonda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSonda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSonda.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.gridSonda.Location = New System.Drawing.Point(0, 67)
        Me.gridSonda.Name = "gridSonda"
        Me.gridSonda.Padding = New System.Windows.Forms.Padding(5)
        Me.gridSonda.Properties.RowHeaders = False
        Me.gridSonda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridSonda.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridSonda.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridSonda.ShowRowHeaders = False
        Me.gridSonda.Size = New System.Drawing.Size(966, 345)
        Me.gridSonda.SmartSizeBox = False
        Me.gridSonda.TabIndex = 1
        Me.gridSonda.UseRightToLeftCompatibleTextBox = True
        Me.gridSonda.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.DatePickSonda)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel3.Size = New System.Drawing.Size(966, 41)
        Me.Panel3.TabIndex = 98
        '
        'DatePickSonda
        '
        Me.DatePickSonda.CustomFormat = "dd MMMM"
        Me.DatePickSonda.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.DatePickSonda.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePickSonda.Location = New System.Drawing.Point(59, 8)
        Me.DatePickSonda.Name = "DatePickSonda"
        Me.DatePickSonda.Size = New System.Drawing.Size(125, 25)
        Me.DatePickSonda.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(12, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 19)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Vai a:"
        '
        'ExpandablePanelStruttura
        '
        Me.ExpandablePanelStruttura.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelStruttura.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelStruttura.Controls.Add(Me.CtrMotoreOrario_DatiStruttura1)
        Me.ExpandablePanelStruttura.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelStruttura.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelStruttura.HideControlsWhenCollapsed = True
        Me.ExpandablePanelStruttura.Location = New System.Drawing.Point(0, 26)
        Me.ExpandablePanelStruttura.Name = "ExpandablePanelStruttura"
        Me.ExpandablePanelStruttura.Size = New System.Drawing.Size(966, 101)
        Me.ExpandablePanelStruttura.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelStruttura.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelStruttura.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelStruttura.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelStruttura.Style.GradientAngle = 90
        Me.ExpandablePanelStruttura.TabIndex = 111
        Me.ExpandablePanelStruttura.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelStruttura.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelStruttura.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelStruttura.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelStruttura.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelStruttura.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelStruttura.TitleText = "Dati della struttura"
        '
        'CtrMotoreOrario_DatiStruttura1
        '
        Me.CtrMotoreOrario_DatiStruttura1.BackColor = System.Drawing.Color.White
        Me.CtrMotoreOrario_DatiStruttura1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrMotoreOrario_DatiStruttura1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrMotoreOrario_DatiStruttura1.Location = New System.Drawing.Point(0, 26)
        Me.CtrMotoreOrario_DatiStruttura1.Name = "CtrMotoreOrario_DatiStruttura1"
        Me.CtrMotoreOrario_DatiStruttura1.Size = New System.Drawing.Size(966, 75)
        Me.CtrMotoreOrario_DatiStruttura1.TabIndex = 4
        '
        'ToolStrip_GridCalcolo
        '
        Me.ToolStrip_GridCalcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip_GridCalcolo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_GridCalcolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_Calcolo, Me.ToolStripSeparator3, Me.btnStampa_Calcolo, Me.ToolStripSeparator1, Me.ToolStripButton2})
        Me.ToolStrip_GridCalcolo.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_GridCalcolo.Name = "ToolStrip_GridCalcolo"
        Me.ToolStrip_GridCalcolo.Size = New System.Drawing.Size(966, 26)
        Me.ToolStrip_GridCalcolo.TabIndex = 119
        Me.ToolStrip_GridCalcolo.Text = "ToolStrip1"
        '
        'btnEsporta_Calcolo
        '
        Me.btnEsporta_Calcolo.AutoToolTip = False
        Me.btnEsporta_Calcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnEsporta_Calcolo.Image = CType(resources.GetObject("btnEsporta_Calcolo.Image"), System.Drawing.Image)
        Me.btnEsporta_Calcolo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsporta_Calcolo.Name = "btnEsporta_Calcolo"
        Me.btnEsporta_Calcolo.Size = New System.Drawing.Size(75, 23)
        Me.btnEsporta_Calcolo.Text = "Esporta"
        Me.btnEsporta_Calcolo.ToolTipText = "Esporta i risultati in formato Excel compatibile"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'btnStampa_Calcolo
        '
        Me.btnStampa_Calcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnStampa_Calcolo.Image = CType(resources.GetObject("btnStampa_Calcolo.Image"), System.Drawing.Image)
        Me.btnStampa_Calcolo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampa_Calcolo.Name = "btnStampa_Calcolo"
        Me.btnStampa_Calcolo.Size = New System.Drawing.Size(75, 23)
        Me.btnStampa_Calcolo.Text = "Stampa"
        Me.btnStampa_Calcolo.ToolTipText = "Stampa"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(109, 23)
        Me.ToolStripButton2.Text = "Mostra legenda"
        '
        'ctrMotoreOrario_SondaNumerica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelRisultatiSonda)
        Me.Controls.Add(Me.ExpandablePanelStruttura)
        Me.Controls.Add(Me.ToolStrip_GridCalcolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_SondaNumerica"
        Me.Size = New System.Drawing.Size(966, 539)
        Me.ExpandablePanelRisultatiSonda.ResumeLayout(False)
        Me.ExpandablePanelRisultatiSonda.PerformLayout()
        CType(Me.gridSonda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ExpandablePanelStruttura.ResumeLayout(False)
        Me.ToolStrip_GridCalcolo.ResumeLayout(False)
        Me.ToolStrip_GridCalcolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExpandablePanelRisultatiSonda As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents gridSonda As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DatePickSonda As RensaTra.Controlli.LogicalDatePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelStruttura As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CtrMotoreOrario_DatiStruttura1 As Termolog.ctrMotoreOrario_DatiStruttura
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip_GridCalcolo As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_Calcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_Calcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

End Class
