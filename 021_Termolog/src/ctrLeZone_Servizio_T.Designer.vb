<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLeZone_Servizio_T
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLeZone_Servizio_T))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.SplitContainerPrincipale = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle4 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelElenco = New System.Windows.Forms.Panel()
        Me.GridElenco = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.CtrIlluminazione1 = New Termolog.ctrIlluminazione()
        Me.CtrScaleMobili1 = New Termolog.ctrScaleMobili()
        Me.CtrMontacarico1 = New Termolog.ctrMontacarico()
        Me.CtrMontascale1 = New Termolog.ctrMontaSCALE()
        Me.CtrAscensore1 = New Termolog.ctrAscensore()
        Me.CtrBACS1 = New Termolog.ctrBACS()
        Me.CtrBACS_Calcolo1 = New Termolog.ctrBACS_Calcolo()
        Me.Panel_Registra_Annulla = New System.Windows.Forms.Panel()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerPrincipale.Panel1.SuspendLayout()
        Me.SplitContainerPrincipale.Panel2.SuspendLayout()
        Me.SplitContainerPrincipale.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelElenco.SuspendLayout()
        CType(Me.GridElenco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Registra_Annulla.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerPrincipale
        '
        Me.SplitContainerPrincipale.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SplitContainerPrincipale, "SplitContainerPrincipale")
        Me.SplitContainerPrincipale.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerPrincipale.Name = "SplitContainerPrincipale"
        '
        'SplitContainerPrincipale.Panel1
        '
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.AdvTree1)
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainerPrincipale.Panel2
        '
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.PanelRight)
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.Panel_Registra_Annulla)
        resources.ApplyResources(Me.SplitContainerPrincipale.Panel2, "SplitContainerPrincipale.Panel2")
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AllowUserToResizeColumns = False
        Me.AdvTree1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.ColumnsBackgroundStyle = Me.ElementStyle5
        Me.AdvTree1.ColumnStyleNormal = Me.ElementStyle5
        Me.AdvTree1.ColumnsVisible = False
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.Indent = 20
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeSpacing = 6
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        Me.AdvTree1.Styles.Add(Me.ElementStyle3)
        Me.AdvTree1.Styles.Add(Me.ElementStyle4)
        Me.AdvTree1.Styles.Add(Me.ElementStyle5)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 280
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.CellsBackColor = System.Drawing.Color.White
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ElementStyle5
        '
        '
        '
        '
        Me.ElementStyle5.BackColor = System.Drawing.Color.White
        Me.ElementStyle5.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle5.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle5.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle5.BorderBottomWidth = 1
        Me.ElementStyle5.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle5.MaximumHeight = 20
        Me.ElementStyle5.Name = "ElementStyle5"
        Me.ElementStyle5.PaddingBottom = 5
        Me.ElementStyle5.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ElementStyle5.TextColor = System.Drawing.Color.Black
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        '
        '
        '
        Me.ElementStyle1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyle1.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle1.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        '
        '
        '
        Me.ElementStyle2.BackColor = System.Drawing.Color.White
        Me.ElementStyle2.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle2.BackColorGradientAngle = 90
        Me.ElementStyle2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderBottomWidth = 1
        Me.ElementStyle2.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle2.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderLeftWidth = 1
        Me.ElementStyle2.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderRightWidth = 1
        Me.ElementStyle2.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle2.BorderTopWidth = 1
        Me.ElementStyle2.CornerDiameter = 4
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Description = "Blue"
        Me.ElementStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.PaddingBottom = 1
        Me.ElementStyle2.PaddingLeft = 1
        Me.ElementStyle2.PaddingRight = 1
        Me.ElementStyle2.PaddingTop = 1
        Me.ElementStyle2.TextColor = System.Drawing.Color.Black
        '
        'ElementStyle3
        '
        '
        '
        '
        Me.ElementStyle3.BackColor = System.Drawing.Color.White
        Me.ElementStyle3.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle3.BackColorGradientAngle = 90
        Me.ElementStyle3.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderBottomWidth = 1
        Me.ElementStyle3.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle3.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderLeftWidth = 1
        Me.ElementStyle3.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderRightWidth = 1
        Me.ElementStyle3.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderTopWidth = 1
        Me.ElementStyle3.CornerDiameter = 4
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Description = "Apple"
        Me.ElementStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.PaddingBottom = 1
        Me.ElementStyle3.PaddingLeft = 1
        Me.ElementStyle3.PaddingRight = 1
        Me.ElementStyle3.PaddingTop = 1
        Me.ElementStyle3.TextColor = System.Drawing.Color.Black
        '
        'ElementStyle4
        '
        '
        '
        '
        Me.ElementStyle4.BackColor = System.Drawing.Color.White
        Me.ElementStyle4.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle4.BackColorGradientAngle = 90
        Me.ElementStyle4.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderBottomWidth = 1
        Me.ElementStyle4.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle4.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderLeftWidth = 1
        Me.ElementStyle4.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderRightWidth = 1
        Me.ElementStyle4.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle4.BorderTopWidth = 1
        Me.ElementStyle4.CornerDiameter = 4
        Me.ElementStyle4.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle4.Description = "Silver"
        Me.ElementStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ElementStyle4.Name = "ElementStyle4"
        Me.ElementStyle4.PaddingBottom = 1
        Me.ElementStyle4.PaddingLeft = 1
        Me.ElementStyle4.PaddingRight = 1
        Me.ElementStyle4.PaddingTop = 1
        Me.ElementStyle4.TextColor = System.Drawing.Color.Black
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto, "btnEspandiTutto")
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto, "btnComprimiTutto")
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione, "btnEspandiSoloSelezione")
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        '
        'PanelRight
        '
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Controls.Add(Me.PanelElenco)
        Me.PanelRight.Controls.Add(Me.CtrIlluminazione1)
        Me.PanelRight.Controls.Add(Me.CtrScaleMobili1)
        Me.PanelRight.Controls.Add(Me.CtrMontacarico1)
        Me.PanelRight.Controls.Add(Me.CtrMontascale1)
        Me.PanelRight.Controls.Add(Me.CtrAscensore1)
        Me.PanelRight.Controls.Add(Me.CtrBACS1)
        Me.PanelRight.Controls.Add(Me.CtrBACS_Calcolo1)
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelElenco
        '
        Me.PanelElenco.Controls.Add(Me.GridElenco)
        resources.ApplyResources(Me.PanelElenco, "PanelElenco")
        Me.PanelElenco.Name = "PanelElenco"
        '
        'GridElenco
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
        Me.GridElenco.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridElenco.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridElenco.DefaultColWidth = 45
        resources.ApplyResources(Me.GridElenco, "GridElenco")
        Me.GridElenco.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridElenco.Name = "GridElenco"
        Me.GridElenco.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridElenco.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridElenco.SmartSizeBox = False
        Me.GridElenco.UseRightToLeftCompatibleTextBox = True
        Me.GridElenco.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'CtrIlluminazione1
        '
        resources.ApplyResources(Me.CtrIlluminazione1, "CtrIlluminazione1")
        Me.CtrIlluminazione1.BackColor = System.Drawing.Color.White
        Me.CtrIlluminazione1.Name = "CtrIlluminazione1"
        '
        'CtrScaleMobili1
        '
        resources.ApplyResources(Me.CtrScaleMobili1, "CtrScaleMobili1")
        Me.CtrScaleMobili1.BackColor = System.Drawing.Color.White
        Me.CtrScaleMobili1.Modificato = True
        Me.CtrScaleMobili1.Name = "CtrScaleMobili1"
        Me.CtrScaleMobili1.ScalaMobile = Nothing
        '
        'CtrMontacarico1
        '
        resources.ApplyResources(Me.CtrMontacarico1, "CtrMontacarico1")
        Me.CtrMontacarico1.BackColor = System.Drawing.Color.White
        Me.CtrMontacarico1.Modificato = True
        Me.CtrMontacarico1.Montacarico = Nothing
        Me.CtrMontacarico1.Name = "CtrMontacarico1"
        '
        'CtrMontascale1
        '
        resources.ApplyResources(Me.CtrMontascale1, "CtrMontascale1")
        Me.CtrMontascale1.BackColor = System.Drawing.Color.White
        Me.CtrMontascale1.Modificato = True
        Me.CtrMontascale1.Montascala = Nothing
        Me.CtrMontascale1.Name = "CtrMontascale1"
        '
        'CtrAscensore1
        '
        Me.CtrAscensore1.Ascensore = Nothing
        resources.ApplyResources(Me.CtrAscensore1, "CtrAscensore1")
        Me.CtrAscensore1.BackColor = System.Drawing.Color.White
        Me.CtrAscensore1.Modificato = False
        Me.CtrAscensore1.Name = "CtrAscensore1"
        '
        'CtrBACS1
        '
        resources.ApplyResources(Me.CtrBACS1, "CtrBACS1")
        Me.CtrBACS1.BackColor = System.Drawing.Color.White
        Me.CtrBACS1.Name = "CtrBACS1"
        '
        'CtrBACS_Calcolo1
        '
        Me.CtrBACS_Calcolo1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrBACS_Calcolo1, "CtrBACS_Calcolo1")
        Me.CtrBACS_Calcolo1.Name = "CtrBACS_Calcolo1"
        '
        'Panel_Registra_Annulla
        '
        Me.Panel_Registra_Annulla.Controls.Add(Me.butANNULLA)
        Me.Panel_Registra_Annulla.Controls.Add(Me.butREGISTRA)
        resources.ApplyResources(Me.Panel_Registra_Annulla, "Panel_Registra_Annulla")
        Me.Panel_Registra_Annulla.Name = "Panel_Registra_Annulla"
        '
        'butANNULLA
        '
        resources.ApplyResources(Me.butANNULLA, "butANNULLA")
        Me.butANNULLA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.butANNULLA.Name = "butANNULLA"
        Me.butANNULLA.UseVisualStyleBackColor = True
        '
        'butREGISTRA
        '
        resources.ApplyResources(Me.butREGISTRA, "butREGISTRA")
        Me.butREGISTRA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.butREGISTRA.Name = "butREGISTRA"
        Me.butREGISTRA.UseVisualStyleBackColor = True
        '
        'ctrLeZone_Servizio_T
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerPrincipale)
        Me.Name = "ctrLeZone_Servizio_T"
        Me.SplitContainerPrincipale.Panel1.ResumeLayout(False)
        Me.SplitContainerPrincipale.Panel1.PerformLayout()
        Me.SplitContainerPrincipale.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerPrincipale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerPrincipale.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRight.PerformLayout()
        Me.PanelElenco.ResumeLayout(False)
        CType(Me.GridElenco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Registra_Annulla.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerPrincipale As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ElementStyle5 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle4 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnEspandiTutto As ToolStripButton
    Friend WithEvents btnComprimiTutto As ToolStripButton
    Friend WithEvents btnEspandiSoloSelezione As ToolStripButton
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents Panel_Registra_Annulla As System.Windows.Forms.Panel
    Friend WithEvents butANNULLA As System.Windows.Forms.Button
    Friend WithEvents butREGISTRA As System.Windows.Forms.Button
    Friend WithEvents GridElenco As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents CtrAscensore1 As ctrAscensore
    Friend WithEvents CtrIlluminazione1 As ctrIlluminazione
    Friend WithEvents CtrMontacarico1 As ctrMontacarico
    Friend WithEvents CtrMontascale1 As ctrMontaSCALE
    Friend WithEvents PanelElenco As System.Windows.Forms.Panel
    Friend WithEvents CtrScaleMobili1 As ctrScaleMobili
    Friend WithEvents CtrBACS1 As ctrBACS
    Friend WithEvents CtrBACS_Calcolo1 As ctrBACS_Calcolo
End Class
