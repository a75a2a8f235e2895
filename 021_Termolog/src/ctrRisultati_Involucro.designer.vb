<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Involucro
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Involucro))
    Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
    Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
    Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
    Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
    Me.SplitContainer_Involucro = New System.Windows.Forms.SplitContainer()
    Me.PanelUI_Involucro = New System.Windows.Forms.Panel()
    Me.cmbUI_Involucro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Panel_Involucro = New RensaTra.Controlli.PanelNoScrollOnFocus()
    Me.GridRisultatiInvolucro = New Syncfusion.Windows.Forms.Grid.GridControl()
    Me.PanelGrafici_Involucro = New System.Windows.Forms.Panel()
    Me.PanelGrafico = New System.Windows.Forms.Panel()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.cmbInvolucro_QualeZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.cmbInvolucro_TutteZone_SoloUna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.ComboItem1 = New DevComponents.Editors.ComboItem()
    Me.ComboItem2 = New DevComponents.Editors.ComboItem()
    Me.ToolStrip_GridInvolucro = New System.Windows.Forms.ToolStrip()
    Me.btnEsporta_GridInvolucro = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.btnStampa_GridInvolucro = New System.Windows.Forms.ToolStripButton()
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    CType(Me.SplitContainer_Involucro, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer_Involucro.Panel1.SuspendLayout()
    Me.SplitContainer_Involucro.Panel2.SuspendLayout()
    Me.SplitContainer_Involucro.SuspendLayout()
    Me.PanelUI_Involucro.SuspendLayout()
    Me.Panel_Involucro.SuspendLayout()
    CType(Me.GridRisultatiInvolucro, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelGrafico.SuspendLayout()
    Me.ToolStrip_GridInvolucro.SuspendLayout()
    Me.SuspendLayout()
    '
    'SplitContainer_Involucro
    '
    resources.ApplyResources(Me.SplitContainer_Involucro, "SplitContainer_Involucro")
    Me.SplitContainer_Involucro.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    Me.SplitContainer_Involucro.Name = "SplitContainer_Involucro"
    '
    'SplitContainer_Involucro.Panel1
    '
    Me.SplitContainer_Involucro.Panel1.Controls.Add(Me.PanelUI_Involucro)
    '
    'SplitContainer_Involucro.Panel2
    '
    Me.SplitContainer_Involucro.Panel2.Controls.Add(Me.Panel_Involucro)
    Me.SplitContainer_Involucro.Panel2.Controls.Add(Me.PanelGrafico)
    '
    'PanelUI_Involucro
    '
    Me.PanelUI_Involucro.Controls.Add(Me.cmbUI_Involucro)
    Me.PanelUI_Involucro.Controls.Add(Me.Label6)
    resources.ApplyResources(Me.PanelUI_Involucro, "PanelUI_Involucro")
    Me.PanelUI_Involucro.Name = "PanelUI_Involucro"
    '
    'cmbUI_Involucro
    '
    Me.cmbUI_Involucro.DisplayMember = "Text"
    Me.cmbUI_Involucro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbUI_Involucro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    resources.ApplyResources(Me.cmbUI_Involucro, "cmbUI_Involucro")
    Me.cmbUI_Involucro.ForeColor = System.Drawing.Color.Black
    Me.cmbUI_Involucro.FormattingEnabled = True
    Me.cmbUI_Involucro.Name = "cmbUI_Involucro"
    Me.cmbUI_Involucro.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
    '
    'Label6
    '
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.Name = "Label6"
    '
    'Panel_Involucro
    '
    resources.ApplyResources(Me.Panel_Involucro, "Panel_Involucro")
    Me.Panel_Involucro.Controls.Add(Me.GridRisultatiInvolucro)
    Me.Panel_Involucro.Controls.Add(Me.PanelGrafici_Involucro)
    Me.Panel_Involucro.Name = "Panel_Involucro"
    '
    'GridRisultatiInvolucro
    '
    Me.GridRisultatiInvolucro.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Vertical
    Me.GridRisultatiInvolucro.AllowDrop = True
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
    GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
    GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
    GridBaseStyle3.Name = "Row Header"
    GridBaseStyle3.StyleInfo.BaseStyle = "Header"
    GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
    GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
    GridBaseStyle4.Name = "Column Header"
    GridBaseStyle4.StyleInfo.BaseStyle = "Header"
    GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    Me.GridRisultatiInvolucro.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
    Me.GridRisultatiInvolucro.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
    Me.GridRisultatiInvolucro.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
    Me.GridRisultatiInvolucro.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
    Me.GridRisultatiInvolucro.DefaultRowHeight = 18
    resources.ApplyResources(Me.GridRisultatiInvolucro, "GridRisultatiInvolucro")
    Me.GridRisultatiInvolucro.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
    Me.GridRisultatiInvolucro.ForeColor = System.Drawing.SystemColors.ControlText
    Me.GridRisultatiInvolucro.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
    Me.GridRisultatiInvolucro.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
    Me.GridRisultatiInvolucro.Name = "GridRisultatiInvolucro"
    Me.GridRisultatiInvolucro.OptimizeInsertRemoveCells = True
    Me.GridRisultatiInvolucro.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
    Me.GridRisultatiInvolucro.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
    Me.GridRisultatiInvolucro.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideSelection
    Me.GridRisultatiInvolucro.SmartSizeBox = False
    Me.GridRisultatiInvolucro.ThemeName = "Office2007Silver"
    Me.GridRisultatiInvolucro.ThemesEnabled = True
    '
    'PanelGrafici_Involucro
    '
    resources.ApplyResources(Me.PanelGrafici_Involucro, "PanelGrafici_Involucro")
    Me.PanelGrafici_Involucro.Name = "PanelGrafici_Involucro"
    '
    'PanelGrafico
    '
    resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
    Me.PanelGrafico.Controls.Add(Me.Label3)
    Me.PanelGrafico.Controls.Add(Me.cmbInvolucro_QualeZona)
    Me.PanelGrafico.Controls.Add(Me.cmbInvolucro_TutteZone_SoloUna)
    Me.PanelGrafico.Name = "PanelGrafico"
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.Name = "Label3"
    '
    'cmbInvolucro_QualeZona
    '
    Me.cmbInvolucro_QualeZona.DisplayMember = "Text"
    Me.cmbInvolucro_QualeZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbInvolucro_QualeZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    resources.ApplyResources(Me.cmbInvolucro_QualeZona, "cmbInvolucro_QualeZona")
    Me.cmbInvolucro_QualeZona.ForeColor = System.Drawing.Color.Black
    Me.cmbInvolucro_QualeZona.FormattingEnabled = True
    Me.cmbInvolucro_QualeZona.Name = "cmbInvolucro_QualeZona"
    Me.cmbInvolucro_QualeZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
    '
    'cmbInvolucro_TutteZone_SoloUna
    '
    Me.cmbInvolucro_TutteZone_SoloUna.DisplayMember = "Text"
    Me.cmbInvolucro_TutteZone_SoloUna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbInvolucro_TutteZone_SoloUna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    resources.ApplyResources(Me.cmbInvolucro_TutteZone_SoloUna, "cmbInvolucro_TutteZone_SoloUna")
    Me.cmbInvolucro_TutteZone_SoloUna.ForeColor = System.Drawing.Color.Black
    Me.cmbInvolucro_TutteZone_SoloUna.FormattingEnabled = True
    Me.cmbInvolucro_TutteZone_SoloUna.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
    Me.cmbInvolucro_TutteZone_SoloUna.Name = "cmbInvolucro_TutteZone_SoloUna"
    Me.cmbInvolucro_TutteZone_SoloUna.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
    '
    'ComboItem1
    '
    resources.ApplyResources(Me.ComboItem1, "ComboItem1")
    '
    'ComboItem2
    '
    resources.ApplyResources(Me.ComboItem2, "ComboItem2")
    '
    'ToolStrip_GridInvolucro
    '
    resources.ApplyResources(Me.ToolStrip_GridInvolucro, "ToolStrip_GridInvolucro")
    Me.ToolStrip_GridInvolucro.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip_GridInvolucro.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_GridInvolucro, Me.ToolStripSeparator2, Me.btnStampa_GridInvolucro})
    Me.ToolStrip_GridInvolucro.Name = "ToolStrip_GridInvolucro"
    '
    'btnEsporta_GridInvolucro
    '
    Me.btnEsporta_GridInvolucro.AutoToolTip = False
    resources.ApplyResources(Me.btnEsporta_GridInvolucro, "btnEsporta_GridInvolucro")
    Me.btnEsporta_GridInvolucro.Name = "btnEsporta_GridInvolucro"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
    '
    'btnStampa_GridInvolucro
    '
    resources.ApplyResources(Me.btnStampa_GridInvolucro, "btnStampa_GridInvolucro")
    Me.btnStampa_GridInvolucro.Name = "btnStampa_GridInvolucro"
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "errore.Png")
    Me.ImageList1.Images.SetKeyName(1, "109_AllAnnotations_Default_16x16_72.png")
    Me.ImageList1.Images.SetKeyName(2, "WarningHS.png")
    Me.ImageList1.Images.SetKeyName(3, "errore_n.png")
    Me.ImageList1.Images.SetKeyName(4, "warning_n.png")
    Me.ImageList1.Images.SetKeyName(5, "023_Tip_16x16_72.png")
    Me.ImageList1.Images.SetKeyName(6, "ascensore_16.png")
    '
    'ctrRisultati_Involucro
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.SplitContainer_Involucro)
    Me.Controls.Add(Me.ToolStrip_GridInvolucro)
    Me.Name = "ctrRisultati_Involucro"
    Me.SplitContainer_Involucro.Panel1.ResumeLayout(False)
    Me.SplitContainer_Involucro.Panel2.ResumeLayout(False)
    Me.SplitContainer_Involucro.Panel2.PerformLayout()
    CType(Me.SplitContainer_Involucro, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer_Involucro.ResumeLayout(False)
    Me.PanelUI_Involucro.ResumeLayout(False)
    Me.PanelUI_Involucro.PerformLayout()
    Me.Panel_Involucro.ResumeLayout(False)
    CType(Me.GridRisultatiInvolucro, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelGrafico.ResumeLayout(False)
    Me.PanelGrafico.PerformLayout()
    Me.ToolStrip_GridInvolucro.ResumeLayout(False)
    Me.ToolStrip_GridInvolucro.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents SplitContainer_Involucro As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelUI_Involucro As System.Windows.Forms.Panel
    Friend WithEvents cmbUI_Involucro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel_Involucro As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents GridRisultatiInvolucro As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelGrafici_Involucro As System.Windows.Forms.Panel
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbInvolucro_QualeZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbInvolucro_TutteZone_SoloUna As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolStrip_GridInvolucro As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_GridInvolucro As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_GridInvolucro As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
