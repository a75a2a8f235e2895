Namespace SearchAndEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchControlBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchControlBase))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlToolbar = New System.Windows.Forms.Panel()
        Me.panelRicerca = New DevComponents.DotNetBar.RibbonPanel()
        Me.BarRicerca = New DevComponents.DotNetBar.RibbonBar()
        Me.TextBoxRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ContainerTrova = New DevComponents.DotNetBar.ItemContainer()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ContainerOrdine = New DevComponents.DotNetBar.ItemContainer()
        Me.lblOrdina = New DevComponents.DotNetBar.LabelItem()
        Me.ComboOrdine = New DevComponents.DotNetBar.ComboBoxItem()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonItem()
        Me.btnGrafica = New DevComponents.DotNetBar.ButtonItem()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.SuspendLayout()
        Me.pnlToolbar.SuspendLayout()
        Me.panelRicerca.SuspendLayout()
        Me.BarRicerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.Name = "SplitContainer"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "FavoriteStar_16x16.png")
        Me.ImageList.Images.SetKeyName(1, "Lightbulb_16x16.png")
        Me.ImageList.Images.SetKeyName(2, "chiudi_ricerca.png")
        '
        'pnlToolbar
        '
        Me.pnlToolbar.Controls.Add(Me.panelRicerca)
        resources.ApplyResources(Me.pnlToolbar, "pnlToolbar")
        Me.pnlToolbar.Name = "pnlToolbar"
        '
        'panelRicerca
        '
        resources.ApplyResources(Me.panelRicerca, "panelRicerca")
        Me.panelRicerca.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.panelRicerca.Controls.Add(Me.BarRicerca)
        Me.panelRicerca.Name = "panelRicerca"
        Me.panelRicerca.StretchLastRibbonBar = true
        Me.panelRicerca.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'BarRicerca
        '
        Me.BarRicerca.AutoOverflowEnabled = true
        Me.BarRicerca.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.ContainerControlProcessDialogKey = true
        Me.BarRicerca.Controls.Add(Me.TextBoxRicerca)
        resources.ApplyResources(Me.BarRicerca, "BarRicerca")
        Me.BarRicerca.DragDropSupport = true
        Me.BarRicerca.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.BarRicerca.Images = Me.ImageList
        Me.BarRicerca.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ContainerTrova, Me.ContainerOrdine, Me.btnPreferito, Me.btnGrafica})
        Me.BarRicerca.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BarRicerca.Name = "BarRicerca"
        Me.BarRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.BarRicerca.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.TitleVisible = false
        Me.BarRicerca.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'TextBoxRicerca
        '
        Me.TextBoxRicerca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TextBoxRicerca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBoxRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxRicerca.Border.Class = "TextBoxBorder"
        Me.TextBoxRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxRicerca.ButtonCustom.Symbol = "57676"
        Me.TextBoxRicerca.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.TextBoxRicerca.ButtonCustom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.TextBoxRicerca.ButtonCustom.Visible = true
        Me.TextBoxRicerca.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TextBoxRicerca, "TextBoxRicerca")
        Me.TextBoxRicerca.ForeColor = System.Drawing.Color.Black
        Me.TextBoxRicerca.Name = "TextBoxRicerca"
        Me.TextBoxRicerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        '
        'ContainerTrova
        '
        Me.ContainerTrova.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContainerTrova.Name = "ContainerTrova"
        Me.ContainerTrova.ResizeItemsToFit = false
        Me.ContainerTrova.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1})
        Me.ContainerTrova.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContainerTrova.TitleVisible = false
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = false
        Me.ControlContainerItem1.Control = Me.TextBoxRicerca
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'ContainerOrdine
        '
        Me.ContainerOrdine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContainerOrdine.Name = "ContainerOrdine"
        Me.ContainerOrdine.ResizeItemsToFit = false
        Me.ContainerOrdine.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblOrdina, Me.ComboOrdine})
        Me.ContainerOrdine.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContainerOrdine.TitleVisible = false
        '
        'lblOrdina
        '
        Me.lblOrdina.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblOrdina.Height = 22
        Me.lblOrdina.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lblOrdina.Name = "lblOrdina"
        Me.lblOrdina.PaddingLeft = 5
        Me.lblOrdina.PaddingTop = 3
        Me.lblOrdina.ShowSubItems = false
        Me.lblOrdina.Symbol = "59605"
        Me.lblOrdina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer))
        Me.lblOrdina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.lblOrdina.SymbolSize = 16!
        Me.lblOrdina.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblOrdina.Width = 30
        '
        'ComboOrdine
        '
        Me.ComboOrdine.ComboWidth = 250
        Me.ComboOrdine.DropDownHeight = 106
        Me.ComboOrdine.ItemHeight = 20
        Me.ComboOrdine.Name = "ComboOrdine"
        '
        'btnPreferito
        '
        Me.btnPreferito.AutoCheckOnClick = true
        Me.btnPreferito.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPreferito.ImageIndex = 0
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnPreferito, "btnPreferito")
        '
        'btnGrafica
        '
        Me.btnGrafica.AutoCheckOnClick = true
        Me.btnGrafica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnGrafica.ImageIndex = 1
        Me.btnGrafica.Name = "btnGrafica"
        Me.btnGrafica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnGrafica, "btnGrafica")
        '
        'SearchControlBase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "segoe"
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(false)
        Me.pnlToolbar.ResumeLayout(false)
        Me.pnlToolbar.PerformLayout
        Me.panelRicerca.ResumeLayout(false)
        Me.BarRicerca.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Protected WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Private WithEvents panelRicerca As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents BarRicerca As DevComponents.DotNetBar.RibbonBar
    Private WithEvents TextBoxRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents ContainerTrova As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Private WithEvents ContainerOrdine As DevComponents.DotNetBar.ItemContainer
    Private WithEvents lblOrdina As DevComponents.DotNetBar.LabelItem
    Private WithEvents ComboOrdine As DevComponents.DotNetBar.ComboBoxItem
    Private WithEvents btnPreferito As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnGrafica As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
