Partial Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.PanelRisultati_Cuscino = New System.Windows.Forms.Panel
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.PanelRisultati = New System.Windows.Forms.Panel
        Me.PanelTree = New System.Windows.Forms.Panel
        Me.TreeGX1 = New DevComponents.Tree.TreeGX
        Me.NodeConnector2 = New DevComponents.Tree.NodeConnector
        Me.ElementStyle1 = New DevComponents.Tree.ElementStyle
        Me.NodeConnector1 = New DevComponents.Tree.NodeConnector
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PanelProgressBar = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbVisualizza = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelTop = New System.Windows.Forms.Panel
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        Me.PanelTree.SuspendLayout()
        CType(Me.TreeGX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProgressBar.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Location = New System.Drawing.Point(1, 30)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.Size = New System.Drawing.Size(1260, 0)
        Me.TabPageAdv1.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabPageAdv1.TabIndex = 1
        Me.TabPageAdv1.Text = "Riscaldamento"
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv2.Location = New System.Drawing.Point(1, 26)
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.Size = New System.Drawing.Size(1260, 0)
        Me.TabPageAdv2.TabIndex = 2
        Me.TabPageAdv2.Text = "Acqua calda sanitaria"
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlAdv1.ActiveTabFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1263, 30)
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlAdv1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.RotateTextWhenVertical = True
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.Size = New System.Drawing.Size(1263, 30)
        Me.TabControlAdv1.TabIndex = 3
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControlAdv1.ThemeName = "TabRendererDockingWhidbey"
        Me.TabControlAdv1.ThemeStyle.TabPanelBackColor = System.Drawing.Color.White
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv3.Location = New System.Drawing.Point(1, 26)
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.Size = New System.Drawing.Size(1260, 0)
        Me.TabPageAdv3.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv3.TabIndex = 3
        Me.TabPageAdv3.Text = "Raffrescamento"
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'PanelRisultati_Cuscino
        '
        Me.PanelRisultati_Cuscino.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRisultati_Cuscino.Location = New System.Drawing.Point(858, 0)
        Me.PanelRisultati_Cuscino.Name = "PanelRisultati_Cuscino"
        Me.PanelRisultati_Cuscino.Size = New System.Drawing.Size(5, 190)
        Me.PanelRisultati_Cuscino.TabIndex = 1
        '
        'ChartControl1
        '
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(294, 64)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(863, 0)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.Size = New System.Drawing.Size(400, 190)
        Me.ChartControl1.TabIndex = 0
        Me.ChartControl1.Text = "ChartControl1"
        Me.ChartControl1.Title.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.Silver
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.Silver
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpandableSplitter1.ExpandableControl = Me.PanelRisultati
        Me.ExpandableSplitter1.Expanded = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.White
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.ForeColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.Gray
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.Silver
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.Silver
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.Silver
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 476)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(1263, 12)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 8
        Me.ExpandableSplitter1.TabStop = False
        '
        'PanelRisultati
        '
        Me.PanelRisultati.Controls.Add(Me.PanelRisultati_Cuscino)
        Me.PanelRisultati.Controls.Add(Me.ChartControl1)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelRisultati.Location = New System.Drawing.Point(0, 305)
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelRisultati.Size = New System.Drawing.Size(1263, 190)
        Me.PanelRisultati.TabIndex = 0
        Me.PanelRisultati.Visible = False
        '
        'PanelTree
        '
        Me.PanelTree.Controls.Add(Me.TreeGX1)
        Me.PanelTree.Controls.Add(Me.ExpandableSplitter1)
        Me.PanelTree.Controls.Add(Me.TabControlAdv1)
        Me.PanelTree.Controls.Add(Me.PanelRisultati)
        Me.PanelTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTree.Location = New System.Drawing.Point(0, 50)
        Me.PanelTree.Name = "PanelTree"
        Me.PanelTree.Size = New System.Drawing.Size(1263, 488)
        Me.PanelTree.TabIndex = 4
        '
        'TreeGX1
        '
        Me.TreeGX1.AllowDrop = True
        Me.TreeGX1.ColorSchemeStyle = DevComponents.Tree.eColorSchemeStyle.Office2007
        Me.TreeGX1.CommandBackColorGradientAngle = 90
        Me.TreeGX1.CommandMouseOverBackColor2SchemePart = DevComponents.Tree.eColorSchemePart.NodeSelectedFocusOverGradientEnd
        Me.TreeGX1.CommandMouseOverBackColorGradientAngle = 90
        Me.TreeGX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeGX1.ExpandBorderColorSchemePart = DevComponents.Tree.eColorSchemePart.NodeCollapseBorder
        Me.TreeGX1.ExpandButtonType = DevComponents.Tree.eExpandButtonType.Rectangle
        Me.TreeGX1.ExpandLineColorSchemePart = DevComponents.Tree.eColorSchemePart.NodeConnectorColor
        Me.TreeGX1.LicenseKey = "EB364C34-3CE3-4cd6-BB1B-13513ABE0D62"
        Me.TreeGX1.Location = New System.Drawing.Point(0, 30)
        Me.TreeGX1.Name = "TreeGX1"
        Me.TreeGX1.NodesConnector = Me.NodeConnector2
        Me.TreeGX1.NodeStyle = Me.ElementStyle1
        Me.TreeGX1.PathSeparator = ";"
        Me.TreeGX1.RootConnector = Me.NodeConnector1
        Me.TreeGX1.SelectionBoxBorderColor = System.Drawing.Color.Red
        Me.TreeGX1.SelectionBoxSize = 2
        Me.TreeGX1.Size = New System.Drawing.Size(1263, 446)
        Me.TreeGX1.Styles.Add(Me.ElementStyle1)
        Me.TreeGX1.SuspendPaint = False
        Me.TreeGX1.TabIndex = 2
        Me.TreeGX1.Text = "TreeGX1"
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineWidth = 5
        '
        'ElementStyle1
        '
        Me.ElementStyle1.BackColor2SchemePart = DevComponents.Tree.eColorSchemePart.PanelBackground2
        Me.ElementStyle1.BackColorGradientAngle = 90
        Me.ElementStyle1.BackColorSchemePart = DevComponents.Tree.eColorSchemePart.PanelBackground
        Me.ElementStyle1.BorderBottom = DevComponents.Tree.eStyleBorderType.Solid
        Me.ElementStyle1.BorderBottomWidth = 1
        Me.ElementStyle1.BorderColorSchemePart = DevComponents.Tree.eColorSchemePart.PanelBorder
        Me.ElementStyle1.BorderLeft = DevComponents.Tree.eStyleBorderType.Solid
        Me.ElementStyle1.BorderLeftWidth = 1
        Me.ElementStyle1.BorderRight = DevComponents.Tree.eStyleBorderType.Solid
        Me.ElementStyle1.BorderRightWidth = 1
        Me.ElementStyle1.BorderTop = DevComponents.Tree.eStyleBorderType.Solid
        Me.ElementStyle1.BorderTopWidth = 1
        Me.ElementStyle1.CornerDiameter = 4
        Me.ElementStyle1.CornerType = DevComponents.Tree.eCornerType.Rounded
        Me.ElementStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.PaddingBottom = 3
        Me.ElementStyle1.PaddingLeft = 3
        Me.ElementStyle1.PaddingRight = 3
        Me.ElementStyle1.PaddingTop = 3
        Me.ElementStyle1.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineWidth = 5
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System)
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(258, 246)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(361, 16)
        Me.ProgressBar1.TabIndex = 0
        '
        'PanelProgressBar
        '
        Me.PanelProgressBar.Controls.Add(Me.ProgressBar1)
        Me.PanelProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelProgressBar.Location = New System.Drawing.Point(0, 50)
        Me.PanelProgressBar.Name = "PanelProgressBar"
        Me.PanelProgressBar.Size = New System.Drawing.Size(1263, 488)
        Me.PanelProgressBar.TabIndex = 2
        Me.PanelProgressBar.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(305, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Unità immobiliare"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 19
        Me.cmbUI.Location = New System.Drawing.Point(428, 12)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(339, 25)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbUI.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Visualizza"
        '
        'cmbVisualizza
        '
        Me.cmbVisualizza.DisplayMember = "Text"
        Me.cmbVisualizza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVisualizza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisualizza.ForeColor = System.Drawing.Color.Black
        Me.cmbVisualizza.FormattingEnabled = True
        Me.cmbVisualizza.ItemHeight = 19
        Me.cmbVisualizza.Location = New System.Drawing.Point(83, 12)
        Me.cmbVisualizza.Name = "cmbVisualizza"
        Me.cmbVisualizza.Size = New System.Drawing.Size(199, 25)
        Me.cmbVisualizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbVisualizza.TabIndex = 2
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.Controls.Add(Me.Label1)
        Me.PanelTop.Controls.Add(Me.cmbUI)
        Me.PanelTop.Controls.Add(Me.Label2)
        Me.PanelTop.Controls.Add(Me.cmbVisualizza)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelTop.Size = New System.Drawing.Size(1263, 50)
        Me.PanelTop.TabIndex = 3
        '
        'ctrRisultati_Diagramma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTree)
        Me.Controls.Add(Me.PanelProgressBar)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Diagramma"
        Me.Size = New System.Drawing.Size(1263, 538)
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelTree.ResumeLayout(False)
        CType(Me.TreeGX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProgressBar.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelRisultati_Cuscino As System.Windows.Forms.Panel
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents PanelTree As System.Windows.Forms.Panel
    Friend WithEvents TreeGX1 As DevComponents.Tree.TreeGX
End Class
