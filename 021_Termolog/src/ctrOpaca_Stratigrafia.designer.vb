<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Stratigrafia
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
		Me.components = New System.ComponentModel.Container()
		Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
		Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
		Me.PanelMateriali_LabelEsterno = New System.Windows.Forms.Panel()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.PanelMateriali_Strati = New System.Windows.Forms.Panel()
		Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
		Me.PanelMateriali_LabelInterno = New System.Windows.Forms.Panel()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.RibbonBarGeometria = New DevComponents.DotNetBar.RibbonBar()
		Me.btnNuovoMateriale = New DevComponents.DotNetBar.ButtonItem()
		Me.btnModifica = New DevComponents.DotNetBar.ButtonItem()
		Me.butToolAggiungi = New DevComponents.DotNetBar.ButtonItem()
		Me.butToolElimina = New DevComponents.DotNetBar.ButtonItem()
		Me.butToolDuplica = New DevComponents.DotNetBar.ButtonItem()
		Me.butToolDopo = New DevComponents.DotNetBar.ButtonItem()
		Me.butToolPrima = New DevComponents.DotNetBar.ButtonItem()
		Me.btnInverti = New DevComponents.DotNetBar.ButtonItem()
		Me.btnEqv = New DevComponents.DotNetBar.ButtonItem()
		Me.btnFind = New DevComponents.DotNetBar.ButtonItem()
		Me.btnSostiuisci = New DevComponents.DotNetBar.ButtonItem()
		Me.btnSost_Sost = New DevComponents.DotNetBar.ButtonItem()
		Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
		Me.btnCalcResSup = New DevComponents.DotNetBar.ButtonItem()
		Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
		Me.PanelMateriali_LabelEsterno.SuspendLayout()
		Me.PanelMateriali_Strati.SuspendLayout()
		CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelMateriali_LabelInterno.SuspendLayout()
		Me.SuspendLayout()
		'
		'PanelMateriali_LabelEsterno
		'
		Me.PanelMateriali_LabelEsterno.BackColor = System.Drawing.Color.White
		Me.PanelMateriali_LabelEsterno.Controls.Add(Me.Label8)
		Me.PanelMateriali_LabelEsterno.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.PanelMateriali_LabelEsterno.Location = New System.Drawing.Point(0, 381)
		Me.PanelMateriali_LabelEsterno.Name = "PanelMateriali_LabelEsterno"
		Me.PanelMateriali_LabelEsterno.Size = New System.Drawing.Size(737, 19)
		Me.PanelMateriali_LabelEsterno.TabIndex = 39
		Me.PanelMateriali_LabelEsterno.Visible = False
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label8.Location = New System.Drawing.Point(3, 2)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(55, 13)
		Me.Label8.TabIndex = 34
		Me.Label8.Text = "ESTERNO"
		'
		'PanelMateriali_Strati
		'
		Me.PanelMateriali_Strati.Controls.Add(Me.foglio)
		Me.PanelMateriali_Strati.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PanelMateriali_Strati.Location = New System.Drawing.Point(0, 59)
		Me.PanelMateriali_Strati.Name = "PanelMateriali_Strati"
		Me.PanelMateriali_Strati.Size = New System.Drawing.Size(737, 322)
		Me.PanelMateriali_Strati.TabIndex = 40
		'
		'foglio
		'
		Me.foglio.AllowDrop = True
		GridBaseStyle1.Name = "Standard"
		GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
		GridBaseStyle2.Name = "Header"
		GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Etched)
		GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Etched)
		GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Etched)
		GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Etched)
		GridBaseStyle2.StyleInfo.CellType = "Header"
		GridBaseStyle2.StyleInfo.Font.Bold = True
		GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
		GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
		GridBaseStyle3.Name = "Row Header"
		GridBaseStyle3.StyleInfo.BaseStyle = "Header"
		GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
		GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
		GridBaseStyle4.Name = "Column Header"
		GridBaseStyle4.StyleInfo.BaseStyle = "Header"
		GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
		GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
		Me.foglio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
		Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
		Me.foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
		Me.foglio.DefaultRowHeight = 24
		Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
		Me.foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
		Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
		GridCellInfo2.Col = 7
		GridCellInfo2.Row = 8
		GridCellInfo2.StyleInfo.Text = ""
		Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo2})
		Me.foglio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
		Me.foglio.Location = New System.Drawing.Point(0, 0)
		Me.foglio.Name = "foglio"
		Me.foglio.Properties.Buttons3D = False
		Me.foglio.Properties.GridLineColor = System.Drawing.Color.LightGray
		Me.foglio.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
		Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.foglio.RowCount = 12
		Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
		Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
		Me.foglio.Size = New System.Drawing.Size(737, 322)
		Me.foglio.SmartSizeBox = False
		Me.foglio.TabIndex = 33
		Me.foglio.ThemeName = "Office2007Silver"
		Me.foglio.ThemesEnabled = True
		'
		'PanelMateriali_LabelInterno
		'
		Me.PanelMateriali_LabelInterno.BackColor = System.Drawing.Color.White
		Me.PanelMateriali_LabelInterno.Controls.Add(Me.Label3)
		Me.PanelMateriali_LabelInterno.Controls.Add(Me.Label7)
		Me.PanelMateriali_LabelInterno.Dock = System.Windows.Forms.DockStyle.Top
		Me.PanelMateriali_LabelInterno.Location = New System.Drawing.Point(0, 40)
		Me.PanelMateriali_LabelInterno.Name = "PanelMateriali_LabelInterno"
		Me.PanelMateriali_LabelInterno.Size = New System.Drawing.Size(737, 19)
		Me.PanelMateriali_LabelInterno.TabIndex = 41
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label3.Location = New System.Drawing.Point(1, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(261, 13)
		Me.Label3.TabIndex = 35
		Me.Label3.Text = "Elenco degli strati: dall'INTERNO verso l'ESTERNO"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label7.Location = New System.Drawing.Point(3, 2)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(55, 13)
		Me.Label7.TabIndex = 34
		Me.Label7.Text = "INTERNO"
		Me.Label7.Visible = False
		'
		'RibbonBarGeometria
		'
		Me.RibbonBarGeometria.AutoOverflowEnabled = True
		Me.RibbonBarGeometria.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarGeometria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarGeometria.ContainerControlProcessDialogKey = True
		Me.RibbonBarGeometria.Dock = System.Windows.Forms.DockStyle.Top
		Me.RibbonBarGeometria.DragDropSupport = True
		Me.RibbonBarGeometria.Enabled = False
		Me.RibbonBarGeometria.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovoMateriale, Me.btnModifica, Me.butToolAggiungi, Me.butToolElimina, Me.butToolDuplica, Me.butToolDopo, Me.butToolPrima, Me.btnInverti, Me.btnEqv, Me.btnFind, Me.btnSostiuisci, Me.ItemContainer1})
		Me.RibbonBarGeometria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
		Me.RibbonBarGeometria.Location = New System.Drawing.Point(0, 0)
		Me.RibbonBarGeometria.Name = "RibbonBarGeometria"
		Me.RibbonBarGeometria.Size = New System.Drawing.Size(737, 40)
		Me.RibbonBarGeometria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.RibbonBarGeometria.TabIndex = 42
		Me.RibbonBarGeometria.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarGeometria.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarGeometria.TitleVisible = False
		'
		'btnNuovoMateriale
		'
		Me.btnNuovoMateriale.Name = "btnNuovoMateriale"
		Me.btnNuovoMateriale.SubItemsExpandWidth = 14
		'
		'btnModifica
		'
		Me.btnModifica.Name = "btnModifica"
		Me.btnModifica.SubItemsExpandWidth = 14
		'
		'butToolAggiungi
		'
		Me.butToolAggiungi.Name = "butToolAggiungi"
		Me.butToolAggiungi.SubItemsExpandWidth = 14
		'
		'butToolElimina
		'
		Me.butToolElimina.Name = "butToolElimina"
		Me.butToolElimina.SubItemsExpandWidth = 14
		'
		'butToolDuplica
		'
		Me.butToolDuplica.Name = "butToolDuplica"
		Me.butToolDuplica.SubItemsExpandWidth = 14
		'
		'butToolDopo
		'
		Me.butToolDopo.Name = "butToolDopo"
		Me.butToolDopo.SubItemsExpandWidth = 14
		'
		'butToolPrima
		'
		Me.butToolPrima.Name = "butToolPrima"
		Me.butToolPrima.SubItemsExpandWidth = 14
		'
		'btnInverti
		'
		Me.btnInverti.Name = "btnInverti"
		Me.btnInverti.SubItemsExpandWidth = 14
		'
		'btnEqv
		'
		Me.btnEqv.Name = "btnEqv"
		Me.btnEqv.SubItemsExpandWidth = 14
		'
		'btnFind
		'
		Me.btnFind.Name = "btnFind"
		Me.btnFind.SubItemsExpandWidth = 14
		'
		'btnSostiuisci
		'
		Me.btnSostiuisci.Name = "btnSostiuisci"
		Me.btnSostiuisci.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSost_Sost})
		Me.btnSostiuisci.SubItemsExpandWidth = 14
		'
		'btnSost_Sost
		'
		Me.btnSost_Sost.AutoCheckOnClick = True
		Me.btnSost_Sost.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
		Me.btnSost_Sost.Name = "btnSost_Sost"
		Me.btnSost_Sost.SubItemsExpandWidth = 14
		Me.btnSost_Sost.Text = "Aggiungi sempre uno strato se rilascio un materiale su uno strato esistente"
		'
		'ItemContainer1
		'
		Me.ItemContainer1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
		Me.ItemContainer1.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
		Me.ItemContainer1.BackgroundStyle.BorderLeftWidth = 1
		Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
		Me.ItemContainer1.Name = "ItemContainer1"
		Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcResSup})
		Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'btnCalcResSup
		'
		Me.btnCalcResSup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
		Me.btnCalcResSup.Name = "btnCalcResSup"
		Me.btnCalcResSup.SubItemsExpandWidth = 14
		'
		'ContextMenuStrip2
		'
		Me.ContextMenuStrip2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
		Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
		'
		'SuperTooltip1
		'
		Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2003)
		'
		'ctrOpaca_Stratigrafia
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.PanelMateriali_Strati)
		Me.Controls.Add(Me.PanelMateriali_LabelEsterno)
		Me.Controls.Add(Me.PanelMateriali_LabelInterno)
		Me.Controls.Add(Me.RibbonBarGeometria)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.Name = "ctrOpaca_Stratigrafia"
		Me.Size = New System.Drawing.Size(737, 400)
		Me.PanelMateriali_LabelEsterno.ResumeLayout(False)
		Me.PanelMateriali_LabelEsterno.PerformLayout()
		Me.PanelMateriali_Strati.ResumeLayout(False)
		CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PanelMateriali_LabelInterno.ResumeLayout(False)
		Me.PanelMateriali_LabelInterno.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents PanelMateriali_LabelEsterno As Panel
	Friend WithEvents Label8 As Label
	Friend WithEvents PanelMateriali_Strati As Panel
	Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
	Friend WithEvents PanelMateriali_LabelInterno As Panel
	Friend WithEvents Label3 As Label
	Friend WithEvents Label7 As Label
	Friend WithEvents RibbonBarGeometria As DevComponents.DotNetBar.RibbonBar
	Friend WithEvents btnNuovoMateriale As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents butToolAggiungi As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents butToolElimina As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents butToolDuplica As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents butToolDopo As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents butToolPrima As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnInverti As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnEqv As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnFind As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnSostiuisci As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents btnSost_Sost As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
	Friend WithEvents btnCalcResSup As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
	Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
