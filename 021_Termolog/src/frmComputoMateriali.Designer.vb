<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComputoMateriali
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComputoMateriali))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.gridComputo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnstampa = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.RichTextBoxEx1 = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.TabControlAdv2 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridTipologia = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelFiltro = New System.Windows.Forms.Panel()
        Me.cmbFiltra3 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFiltra2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFiltra1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridStrutture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageAdv11 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        CType(Me.gridComputo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonBar3.SuspendLayout()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv2.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        CType(Me.gridTipologia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFiltro.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdv11.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'gridComputo
        '
        Me.gridComputo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridComputo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridComputo.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridComputo, "gridComputo")
        Me.gridComputo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridComputo.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridComputo.Name = "gridComputo"
        Me.gridComputo.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridComputo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridComputo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeCoveredRange
        Me.gridComputo.SmartSizeBox = False
        Me.gridComputo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = True
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Controls.Add(Me.txtCercaGenerale)
        resources.ApplyResources(Me.RibbonBar3, "RibbonBar3")
        Me.RibbonBar3.DragDropSupport = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSalva, Me.btnEsporta, Me.btnstampa, Me.ItemContainer1})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.ButtonCustom.Image = CType(resources.GetObject("txtCercaGenerale.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaGenerale.ButtonCustom.Visible = True
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaGenerale, "txtCercaGenerale")
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'btnSalva
        '
        Me.btnSalva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSalva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.SubItemsExpandWidth = 14
        '
        'btnEsporta
        '
        Me.btnEsporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsporta.Name = "btnEsporta"
        resources.ApplyResources(Me.btnEsporta, "btnEsporta")
        Me.btnEsporta.SubItemsExpandWidth = 14
        Me.btnEsporta.Visible = False
        '
        'btnstampa
        '
        Me.btnstampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnstampa.Name = "btnstampa"
        Me.btnstampa.SubItemsExpandWidth = 14
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer1.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainer1.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.BackgroundStyle.PaddingLeft = 5
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3})
        '
        '
        '
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ItemContainer3
        '
        '
        '
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.ControlContainerItem1})
        '
        '
        '
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        Me.LabelItem2.Visible = False
        Me.LabelItem2.Width = 40
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.txtCercaGenerale
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'RichTextBoxEx1
        '
        '
        '
        '
        Me.RichTextBoxEx1.BackgroundStyle.Class = "RichTextBoxBorder"
        Me.RichTextBoxEx1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.RichTextBoxEx1, "RichTextBoxEx1")
        Me.RichTextBoxEx1.Name = "RichTextBoxEx1"
        Me.RichTextBoxEx1.Rtf = "{\rtf1\ansi\ansicpg1252\deff0\nouicompat{\fonttbl{\f0\fnil\fcharset0 Segoe UI;}}" & vbCrLf & "{\*\generator Riched20 10.0.19041}\viewkind4\uc1 " & vbCrLf & "\pard\f0\fs17\lang1040 RichTextBoxEx1\par" & vbCrLf & "}" & vbCrLf
        '
        'TabControlAdv2
        '
        Me.TabControlAdv2.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv2.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.AdjustTopGap = 2
        Me.TabControlAdv2.BeforeTouchSize = New System.Drawing.Size(1138, 574)
        Me.TabControlAdv2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabControlAdv2.BorderVisible = True
        Me.TabControlAdv2.BorderWidth = 1
        Me.TabControlAdv2.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseTabOnMiddleClick = False
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv11)
        resources.ApplyResources(Me.TabControlAdv2, "TabControlAdv2")
        Me.TabControlAdv2.FocusOnTabClick = False
        Me.TabControlAdv2.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv2.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.Name = "TabControlAdv2"
        Me.TabControlAdv2.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv2.ShowSeparator = False
        Me.TabControlAdv2.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv2.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv2.ThemeName = "TabRendererMetro"
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Controls.Add(Me.gridTipologia)
        Me.TabPageAdv1.Controls.Add(Me.PanelFiltro)
        Me.TabPageAdv1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'gridTipologia
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridTipologia.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridTipologia.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTipologia.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridTipologia, "gridTipologia")
        Me.gridTipologia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTipologia.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridTipologia.Name = "gridTipologia"
        Me.gridTipologia.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridTipologia.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridTipologia.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeCoveredRange
        Me.gridTipologia.SmartSizeBox = False
        Me.gridTipologia.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'PanelFiltro
        '
        resources.ApplyResources(Me.PanelFiltro, "PanelFiltro")
        Me.PanelFiltro.Controls.Add(Me.cmbFiltra3)
        Me.PanelFiltro.Controls.Add(Me.cmbFiltra2)
        Me.PanelFiltro.Controls.Add(Me.cmbFiltra1)
        Me.PanelFiltro.Name = "PanelFiltro"
        '
        'cmbFiltra3
        '
        Me.cmbFiltra3.DisplayMember = "Text"
        Me.cmbFiltra3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFiltra3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFiltra3, "cmbFiltra3")
        Me.cmbFiltra3.FormattingEnabled = True
        Me.cmbFiltra3.Name = "cmbFiltra3"
        Me.cmbFiltra3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbFiltra2
        '
        Me.cmbFiltra2.DisplayMember = "Text"
        Me.cmbFiltra2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFiltra2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFiltra2, "cmbFiltra2")
        Me.cmbFiltra2.FormattingEnabled = True
        Me.cmbFiltra2.Name = "cmbFiltra2"
        Me.cmbFiltra2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbFiltra1
        '
        Me.cmbFiltra1.DisplayMember = "Text"
        Me.cmbFiltra1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFiltra1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFiltra1, "cmbFiltra1")
        Me.cmbFiltra1.FormattingEnabled = True
        Me.cmbFiltra1.Name = "cmbFiltra1"
        Me.cmbFiltra1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.gridStrutture)
        Me.TabPageAdv2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'gridStrutture
        '
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridStrutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.gridStrutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridStrutture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridStrutture, "gridStrutture")
        Me.gridStrutture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridStrutture.Name = "gridStrutture"
        Me.gridStrutture.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridStrutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridStrutture.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeCoveredRange
        Me.gridStrutture.SmartSizeBox = False
        Me.gridStrutture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'TabPageAdv11
        '
        Me.TabPageAdv11.Controls.Add(Me.gridComputo)
        Me.TabPageAdv11.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TabPageAdv11.Image = Nothing
        Me.TabPageAdv11.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv11, "TabPageAdv11")
        Me.TabPageAdv11.Name = "TabPageAdv11"
        Me.TabPageAdv11.ShowCloseButton = True
        Me.TabPageAdv11.ThemesEnabled = False
        '
        'frmComputoMateriali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv2)
        Me.Controls.Add(Me.RibbonBar3)
        Me.Controls.Add(Me.RichTextBoxEx1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComputoMateriali"
        CType(Me.gridComputo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonBar3.ResumeLayout(False)
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv2.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv1.PerformLayout()
        CType(Me.gridTipologia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFiltro.ResumeLayout(False)
        Me.TabPageAdv2.ResumeLayout(False)
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdv11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridComputo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnstampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEsporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents RichTextBoxEx1 As DevComponents.DotNetBar.Controls.RichTextBoxEx
    Friend WithEvents TabControlAdv2 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv11 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridStrutture As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridTipologia As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelFiltro As Panel
    Friend WithEvents cmbFiltra3 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFiltra2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFiltra1 As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
