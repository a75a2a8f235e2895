<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_Opzioni_GENERALI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_Opzioni_GENERALI))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.lblMetodoCalcoloGenerazione = New System.Windows.Forms.Label()
        Me.GridControlFP = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblEdificio = New System.Windows.Forms.Label()
        Me.cmbMetodoDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelTOP = New System.Windows.Forms.Panel()
        Me.lblEdificio3 = New System.Windows.Forms.Label()
        Me.lblEdificio2 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_CaratteristicheGen = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TipPolivalente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkPolivalente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanel_FattoriConversione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelFattoriDiConversione = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelNoScrollOnFocus1 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        CType(Me.GridControlFP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTOP.SuspendLayout()
        Me.ExpandablePanel_CaratteristicheGen.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_FattoriConversione.SuspendLayout()
        Me.PanelFattoriDiConversione.SuspendLayout()
        Me.PanelNoScrollOnFocus1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMetodoCalcoloGenerazione
        '
        resources.ApplyResources(Me.lblMetodoCalcoloGenerazione, "lblMetodoCalcoloGenerazione")
        Me.lblMetodoCalcoloGenerazione.Name = "lblMetodoCalcoloGenerazione"
        '
        'GridControlFP
        '
        Me.GridControlFP.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridControlFP.AllowDrop = True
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
        Me.GridControlFP.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlFP.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(CType(0, Short), 35)})
        Me.GridControlFP.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridControlFP.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControlFP.DefaultRowHeight = 18
        Me.GridControlFP.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Tab
        Me.GridControlFP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControlFP.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        resources.ApplyResources(Me.GridControlFP, "GridControlFP")
        Me.GridControlFP.Name = "GridControlFP"
        Me.GridControlFP.OptimizeInsertRemoveCells = True
        Me.GridControlFP.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(CType(0, Short), 21)})
        Me.GridControlFP.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridControlFP.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridControlFP.SmartSizeBox = False
        Me.GridControlFP.ThemeName = "Office2007Silver"
        Me.GridControlFP.ThemesEnabled = True
        '
        'lblEdificio
        '
        resources.ApplyResources(Me.lblEdificio, "lblEdificio")
        Me.lblEdificio.Name = "lblEdificio"
        '
        'cmbMetodoDiCalcolo
        '
        resources.ApplyResources(Me.cmbMetodoDiCalcolo, "cmbMetodoDiCalcolo")
        Me.cmbMetodoDiCalcolo.DisplayMember = "Text"
        Me.cmbMetodoDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoDiCalcolo.FormattingEnabled = True
        Me.cmbMetodoDiCalcolo.Name = "cmbMetodoDiCalcolo"
        Me.cmbMetodoDiCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelTOP
        '
        resources.ApplyResources(Me.PanelTOP, "PanelTOP")
        Me.PanelTOP.BackColor = System.Drawing.Color.White
        Me.PanelTOP.Controls.Add(Me.lblEdificio3)
        Me.PanelTOP.Controls.Add(Me.lblEdificio2)
        Me.PanelTOP.Controls.Add(Me.lblEdificio)
        Me.PanelTOP.Name = "PanelTOP"
        '
        'lblEdificio3
        '
        resources.ApplyResources(Me.lblEdificio3, "lblEdificio3")
        Me.lblEdificio3.Name = "lblEdificio3"
        '
        'lblEdificio2
        '
        resources.ApplyResources(Me.lblEdificio2, "lblEdificio2")
        Me.lblEdificio2.Name = "lblEdificio2"
        '
        'ExpandablePanel_CaratteristicheGen
        '
        resources.ApplyResources(Me.ExpandablePanel_CaratteristicheGen, "ExpandablePanel_CaratteristicheGen")
        Me.ExpandablePanel_CaratteristicheGen.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_CaratteristicheGen.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_CaratteristicheGen.Controls.Add(Me.Panel3)
        Me.ExpandablePanel_CaratteristicheGen.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_CaratteristicheGen.ExpandOnTitleClick = True
        Me.ExpandablePanel_CaratteristicheGen.Name = "ExpandablePanel_CaratteristicheGen"
        Me.ExpandablePanel_CaratteristicheGen.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_CaratteristicheGen.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanel_CaratteristicheGen.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_CaratteristicheGen.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_CaratteristicheGen.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_CaratteristicheGen.Style.GradientAngle = 90
        Me.ExpandablePanel_CaratteristicheGen.TitleHeight = 20
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_CaratteristicheGen.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.TipPolivalente)
        Me.Panel3.Controls.Add(Me.chkPolivalente)
        Me.Panel3.Controls.Add(Me.lblMetodoCalcoloGenerazione)
        Me.Panel3.Controls.Add(Me.cmbMetodoDiCalcolo)
        Me.Panel3.Name = "Panel3"
        '
        'TipPolivalente
        '
        Me.TipPolivalente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipPolivalente, "TipPolivalente")
        Me.TipPolivalente.Name = "TipPolivalente"
        Me.TipPolivalente.TabStop = False
        '
        'chkPolivalente
        '
        resources.ApplyResources(Me.chkPolivalente, "chkPolivalente")
        Me.chkPolivalente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPolivalente.FocusCuesEnabled = False
        Me.chkPolivalente.Name = "chkPolivalente"
        Me.chkPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ExpandablePanel_FattoriConversione
        '
        resources.ApplyResources(Me.ExpandablePanel_FattoriConversione, "ExpandablePanel_FattoriConversione")
        Me.ExpandablePanel_FattoriConversione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_FattoriConversione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_FattoriConversione.Controls.Add(Me.PanelFattoriDiConversione)
        Me.ExpandablePanel_FattoriConversione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_FattoriConversione.ExpandOnTitleClick = True
        Me.ExpandablePanel_FattoriConversione.Name = "ExpandablePanel_FattoriConversione"
        Me.ExpandablePanel_FattoriConversione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_FattoriConversione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanel_FattoriConversione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_FattoriConversione.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_FattoriConversione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_FattoriConversione.Style.GradientAngle = 90
        Me.ExpandablePanel_FattoriConversione.TitleHeight = 20
        Me.ExpandablePanel_FattoriConversione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_FattoriConversione.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_FattoriConversione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_FattoriConversione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_FattoriConversione.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_FattoriConversione.TitleStyle.GradientAngle = 90
        '
        'PanelFattoriDiConversione
        '
        resources.ApplyResources(Me.PanelFattoriDiConversione, "PanelFattoriDiConversione")
        Me.PanelFattoriDiConversione.BackColor = System.Drawing.Color.White
        Me.PanelFattoriDiConversione.Controls.Add(Me.LinkLabel1)
        Me.PanelFattoriDiConversione.Controls.Add(Me.GridControlFP)
        Me.PanelFattoriDiConversione.Name = "PanelFattoriDiConversione"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'PanelNoScrollOnFocus1
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus1, "PanelNoScrollOnFocus1")
        Me.PanelNoScrollOnFocus1.Controls.Add(Me.ExpandablePanel_FattoriConversione)
        Me.PanelNoScrollOnFocus1.Controls.Add(Me.ExpandablePanel_CaratteristicheGen)
        Me.PanelNoScrollOnFocus1.Controls.Add(Me.PanelTOP)
        Me.PanelNoScrollOnFocus1.Name = "PanelNoScrollOnFocus1"
        '
        'ctrIMPIANTO_Opzioni_GENERALI
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelNoScrollOnFocus1)
        Me.Name = "ctrIMPIANTO_Opzioni_GENERALI"
        CType(Me.GridControlFP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTOP.ResumeLayout(False)
        Me.PanelTOP.PerformLayout()
        Me.ExpandablePanel_CaratteristicheGen.ResumeLayout(False)
        Me.ExpandablePanel_CaratteristicheGen.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_FattoriConversione.ResumeLayout(False)
        Me.ExpandablePanel_FattoriConversione.PerformLayout()
        Me.PanelFattoriDiConversione.ResumeLayout(False)
        Me.PanelFattoriDiConversione.PerformLayout()
        Me.PanelNoScrollOnFocus1.ResumeLayout(False)
        Me.PanelNoScrollOnFocus1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMetodoCalcoloGenerazione As System.Windows.Forms.Label
    Friend WithEvents GridControlFP As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents lblEdificio As System.Windows.Forms.Label
    Friend WithEvents PanelTOP As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PanelFattoriDiConversione As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Private WithEvents cmbMetodoDiCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ExpandablePanel_CaratteristicheGen As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanel_FattoriConversione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents lblEdificio3 As System.Windows.Forms.Label
    Friend WithEvents lblEdificio2 As System.Windows.Forms.Label
    Private WithEvents chkPolivalente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TipPolivalente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelNoScrollOnFocus1 As RensaTra.Controlli.PanelNoScrollOnFocus

End Class
