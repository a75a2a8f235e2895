<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Generazione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Generazione))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Panel_Generazione = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.GridRisultatiGenerazione = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGrafici_Generazione = New System.Windows.Forms.Panel()
        Me.PanelCentrale = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCentrale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolStrip_GridGenerazione = New System.Windows.Forms.ToolStrip()
        Me.btnEsporta_GridGenerazione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampa_GridGenerazione = New System.Windows.Forms.ToolStripButton()
        Me.Panel_Generazione.SuspendLayout()
        CType(Me.GridRisultatiGenerazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCentrale.SuspendLayout()
        Me.ToolStrip_GridGenerazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Generazione
        '
        resources.ApplyResources(Me.Panel_Generazione, "Panel_Generazione")
        Me.Panel_Generazione.Controls.Add(Me.GridRisultatiGenerazione)
        Me.Panel_Generazione.Controls.Add(Me.PanelGrafici_Generazione)
        Me.Panel_Generazione.Name = "Panel_Generazione"
        '
        'GridRisultatiGenerazione
        '
        Me.GridRisultatiGenerazione.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.ScrollInOneDirectionWhenControlIsPressed
        Me.GridRisultatiGenerazione.AllowDrop = True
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridRisultatiGenerazione.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridRisultatiGenerazione.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisultatiGenerazione.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.Selection Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.[Default]) _
                Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.AccelerateScrolling) _
                Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.CellTips), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisultatiGenerazione.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrackFocus
        Me.GridRisultatiGenerazione.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridRisultatiGenerazione, "GridRisultatiGenerazione")
        Me.GridRisultatiGenerazione.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridRisultatiGenerazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisultatiGenerazione.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Custom
        Me.GridRisultatiGenerazione.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridRisultatiGenerazione.Name = "GridRisultatiGenerazione"
        Me.GridRisultatiGenerazione.OptimizeInsertRemoveCells = True
        Me.GridRisultatiGenerazione.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisultatiGenerazione.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.ShadowTable
        Me.GridRisultatiGenerazione.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.ClassicUseInactiveColor
        Me.GridRisultatiGenerazione.SmartSizeBox = False
        Me.GridRisultatiGenerazione.ThemeName = "Office2007Silver"
        Me.GridRisultatiGenerazione.ThemesEnabled = True
        '
        'PanelGrafici_Generazione
        '
        resources.ApplyResources(Me.PanelGrafici_Generazione, "PanelGrafici_Generazione")
        Me.PanelGrafici_Generazione.Name = "PanelGrafici_Generazione"
        '
        'PanelCentrale
        '
        resources.ApplyResources(Me.PanelCentrale, "PanelCentrale")
        Me.PanelCentrale.Controls.Add(Me.ButtonX1)
        Me.PanelCentrale.Controls.Add(Me.Label3)
        Me.PanelCentrale.Controls.Add(Me.cmbCentrale)
        Me.PanelCentrale.Name = "PanelCentrale"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbCentrale
        '
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCentrale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCentrale.ForeColor = System.Drawing.Color.Black
        Me.cmbCentrale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCentrale, "cmbCentrale")
        Me.cmbCentrale.Name = "cmbCentrale"
        Me.cmbCentrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ToolStrip_GridGenerazione
        '
        resources.ApplyResources(Me.ToolStrip_GridGenerazione, "ToolStrip_GridGenerazione")
        Me.ToolStrip_GridGenerazione.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_GridGenerazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_GridGenerazione, Me.ToolStripSeparator2, Me.btnStampa_GridGenerazione})
        Me.ToolStrip_GridGenerazione.Name = "ToolStrip_GridGenerazione"
        '
        'btnEsporta_GridGenerazione
        '
        Me.btnEsporta_GridGenerazione.AutoToolTip = False
        resources.ApplyResources(Me.btnEsporta_GridGenerazione, "btnEsporta_GridGenerazione")
        Me.btnEsporta_GridGenerazione.Name = "btnEsporta_GridGenerazione"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnStampa_GridGenerazione
        '
        resources.ApplyResources(Me.btnStampa_GridGenerazione, "btnStampa_GridGenerazione")
        Me.btnStampa_GridGenerazione.Name = "btnStampa_GridGenerazione"
        '
        'ctrRisultati_Generazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel_Generazione)
        Me.Controls.Add(Me.PanelCentrale)
        Me.Controls.Add(Me.ToolStrip_GridGenerazione)
        Me.Name = "ctrRisultati_Generazione"
        Me.Panel_Generazione.ResumeLayout(False)
        CType(Me.GridRisultatiGenerazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCentrale.ResumeLayout(False)
        Me.PanelCentrale.PerformLayout()
        Me.ToolStrip_GridGenerazione.ResumeLayout(False)
        Me.ToolStrip_GridGenerazione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel_Generazione As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents GridRisultatiGenerazione As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelGrafici_Generazione As System.Windows.Forms.Panel
    Friend WithEvents PanelCentrale As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCentrale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolStrip_GridGenerazione As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_GridGenerazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_GridGenerazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ChartJS_Generazione As TERMOLOG.Strumenti.Chart.ctrChartJS
End Class
