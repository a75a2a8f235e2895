Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSchedule))
        Me.gridOccupancy = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnChiudi = New System.Windows.Forms.ToolStripButton()
        Me.btnChiudiNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModify = New System.Windows.Forms.ToolStripButton()
        Me.btnGrafico = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblUM = New System.Windows.Forms.ToolStripLabel()
        Me.PanelInfo = New System.Windows.Forms.Panel()
        Me.lblGiorno = New DevComponents.DotNetBar.LabelX()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        CType(Me.gridOccupancy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle1.StyleInfo.TextMargins.Left = 0
        GridBaseStyle1.StyleInfo.TextMargins.Right = 0
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'gridOccupancy
        '
        Me.gridOccupancy.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridOccupancy.ColCount = 24
        Me.gridOccupancy.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridOccupancy.DefaultColWidth = 25
        Me.gridOccupancy.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridOccupancy, "gridOccupancy")
        Me.gridOccupancy.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridOccupancy.Name = "gridOccupancy"
        Me.gridOccupancy.RowCount = 7
        Me.gridOccupancy.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridOccupancy.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeCurrentCellOnly
        Me.gridOccupancy.SmartSizeBox = False
        Me.gridOccupancy.UseRightToLeftCompatibleTextBox = True
        Me.gridOccupancy.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnChiudi, Me.btnChiudiNuovo, Me.btnAnnulla, Me.ToolStripSeparator2, Me.btnModify, Me.btnGrafico, Me.ToolStripSeparator1, Me.lblUM})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnChiudi
        '
        Me.btnChiudi.Image = My.Resources.salva_16
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.Name = "btnChiudi"
        '
        'btnChiudiNuovo
        '
        Me.btnChiudiNuovo.Image = My.Resources.aggiungi_16
        resources.ApplyResources(Me.btnChiudiNuovo, "btnChiudiNuovo")
        Me.btnChiudiNuovo.Name = "btnChiudiNuovo"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Image = My.Resources.chiudi_ricerca
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnModify
        '
        Me.btnModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModify, "btnModify")
        Me.btnModify.Name = "btnModify"
        '
        'btnGrafico
        '
        Me.btnGrafico.CheckOnClick = True
        Me.btnGrafico.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.btnGrafico, "btnGrafico")
        Me.btnGrafico.Name = "btnGrafico"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'lblUM
        '
        Me.lblUM.Name = "lblUM"
        resources.ApplyResources(Me.lblUM, "lblUM")
        '
        'PanelInfo
        '
        resources.ApplyResources(Me.PanelInfo, "PanelInfo")
        Me.PanelInfo.Controls.Add(Me.lblGiorno)
        Me.PanelInfo.Controls.Add(Me.lblInfo)
        Me.PanelInfo.Name = "PanelInfo"
        '
        'lblGiorno
        '
        Me.lblGiorno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblGiorno, "lblGiorno")
        Me.lblGiorno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGiorno.Name = "lblGiorno"
        Me.lblGiorno.SingleLineColor = System.Drawing.Color.White
        Me.lblGiorno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblGiorno.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblInfo
        '
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Name = "lblInfo"
        '
        'PanelGrafico
        '
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'ctrSchedule
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridOccupancy)
        Me.Controls.Add(Me.PanelGrafico)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PanelInfo)
        Me.Name = "ctrSchedule"
        CType(Me.gridOccupancy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridOccupancy As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblUM As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnChiudi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAnnulla As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents btnChiudiNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblGiorno As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnGrafico As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel

End Class
End Namespace
