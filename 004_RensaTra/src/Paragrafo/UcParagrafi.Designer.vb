Namespace Paragrafo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcParagrafi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcParagrafi))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ListParagrafi = New System.Windows.Forms.TreeView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescrizione = New System.Windows.Forms.RichTextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.pnlToolbar = New System.Windows.Forms.Panel()
        Me.Toolbar = New DevComponents.DotNetBar.RibbonPanel()
        Me.barRicerca = New DevComponents.DotNetBar.RibbonBar()
        Me.TextBoxRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.BarEdit = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlToolbar.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.barRicerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        resources.ApplyResources(Me.SplitContainer.Panel1, "SplitContainer.Panel1")
        Me.SplitContainer.Panel1.Controls.Add(Me.ListParagrafi)
        Me.ToolTip.SetToolTip(Me.SplitContainer.Panel1, resources.GetString("SplitContainer.Panel1.ToolTip"))
        '
        'SplitContainer.Panel2
        '
        resources.ApplyResources(Me.SplitContainer.Panel2, "SplitContainer.Panel2")
        Me.SplitContainer.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.ToolTip.SetToolTip(Me.SplitContainer.Panel2, resources.GetString("SplitContainer.Panel2.ToolTip"))
        Me.ToolTip.SetToolTip(Me.SplitContainer, resources.GetString("SplitContainer.ToolTip"))
        '
        'ListParagrafi
        '
        resources.ApplyResources(Me.ListParagrafi, "ListParagrafi")
        Me.ListParagrafi.HideSelection = False
        Me.ListParagrafi.Name = "ListParagrafi"
        Me.ToolTip.SetToolTip(Me.ListParagrafi, resources.GetString("ListParagrafi.ToolTip"))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.txtDescrizione, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNome, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        Me.txtDescrizione.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescrizione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.ReadOnly = True
        Me.txtDescrizione.ShowSelectionMargin = True
        Me.ToolTip.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        Me.ToolTip.SetToolTip(Me.lblNome, resources.GetString("lblNome.ToolTip"))
        '
        'pnlToolbar
        '
        resources.ApplyResources(Me.pnlToolbar, "pnlToolbar")
        Me.pnlToolbar.Controls.Add(Me.Toolbar)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.ToolTip.SetToolTip(Me.pnlToolbar, resources.GetString("pnlToolbar.ToolTip"))
        '
        'Toolbar
        '
        resources.ApplyResources(Me.Toolbar, "Toolbar")
        Me.Toolbar.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Toolbar.Controls.Add(Me.barRicerca)
        Me.Toolbar.Controls.Add(Me.BarEdit)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.StretchLastRibbonBar = True
        Me.Toolbar.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Toolbar.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Toolbar.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ToolTip.SetToolTip(Me.Toolbar, resources.GetString("Toolbar.ToolTip"))
        '
        'barRicerca
        '
        resources.ApplyResources(Me.barRicerca, "barRicerca")
        Me.barRicerca.AutoOverflowEnabled = True
        Me.barRicerca.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.barRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barRicerca.ContainerControlProcessDialogKey = True
        Me.barRicerca.Controls.Add(Me.TextBoxRicerca)
        Me.barRicerca.DragDropSupport = True
        Me.barRicerca.Images = Me.ImageList
        Me.barRicerca.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        Me.barRicerca.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barRicerca.Name = "barRicerca"
        Me.barRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.barRicerca.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barRicerca.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barRicerca.TitleVisible = False
        Me.ToolTip.SetToolTip(Me.barRicerca, resources.GetString("barRicerca.ToolTip"))
        Me.barRicerca.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'TextBoxRicerca
        '
        resources.ApplyResources(Me.TextBoxRicerca, "TextBoxRicerca")
        Me.TextBoxRicerca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TextBoxRicerca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBoxRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxRicerca.Border.Class = "TextBoxBorder"
        Me.TextBoxRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.TextBoxRicerca.ButtonCustom.DisplayPosition = CType(resources.GetObject("TextBoxRicerca.ButtonCustom.DisplayPosition"), DevComponents.DotNetBar.eButtonPosition)
        Me.TextBoxRicerca.ButtonCustom.Image = CType(resources.GetObject("TextBoxRicerca.ButtonCustom.Image"), System.Drawing.Image)
        Me.TextBoxRicerca.ButtonCustom.Text = resources.GetString("TextBoxRicerca.ButtonCustom.Text")
        Me.TextBoxRicerca.ButtonCustom.Tooltip = resources.GetString("TextBoxRicerca.ButtonCustom.Tooltip")
        Me.TextBoxRicerca.ButtonCustom.Visible = True
        '
        '
        '
        Me.TextBoxRicerca.ButtonCustom2.DisplayPosition = CType(resources.GetObject("TextBoxRicerca.ButtonCustom2.DisplayPosition"), DevComponents.DotNetBar.eButtonPosition)
        Me.TextBoxRicerca.ButtonCustom2.Image = CType(resources.GetObject("TextBoxRicerca.ButtonCustom2.Image"), System.Drawing.Image)
        Me.TextBoxRicerca.ButtonCustom2.Text = resources.GetString("TextBoxRicerca.ButtonCustom2.Text")
        Me.TextBoxRicerca.ButtonCustom2.Tooltip = resources.GetString("TextBoxRicerca.ButtonCustom2.Tooltip")
        Me.TextBoxRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxRicerca.ForeColor = System.Drawing.Color.Black
        Me.TextBoxRicerca.Name = "TextBoxRicerca"
        Me.ToolTip.SetToolTip(Me.TextBoxRicerca, resources.GetString("TextBoxRicerca.ToolTip"))
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "nuovo_16.png")
        Me.ImageList.Images.SetKeyName(1, "MODIFICA.png")
        Me.ImageList.Images.SetKeyName(2, "elimina_16.png")
        Me.ImageList.Images.SetKeyName(3, "chiudi_ricerca.png")
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ItemContainer1, "ItemContainer1")
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.ResizeItemsToFit = False
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.ControlContainerItem2})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.TitleVisible = False
        '
        'LabelItem1
        '
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        Me.LabelItem1.Height = 22
        Me.LabelItem1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.ShowSubItems = False
        Me.LabelItem1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelItem1.Width = 40
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        resources.ApplyResources(Me.ControlContainerItem2, "ControlContainerItem2")
        Me.ControlContainerItem2.Control = Me.TextBoxRicerca
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'BarEdit
        '
        resources.ApplyResources(Me.BarEdit, "BarEdit")
        Me.BarEdit.AutoOverflowEnabled = True
        Me.BarEdit.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.BarEdit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarEdit.ContainerControlProcessDialogKey = True
        Me.BarEdit.DragDropSupport = True
        Me.BarEdit.Images = Me.ImageList
        Me.BarEdit.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.btnModifica, Me.btnElimina})
        Me.BarEdit.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BarEdit.Name = "BarEdit"
        Me.BarEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarEdit.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarEdit.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarEdit.TitleVisible = False
        Me.ToolTip.SetToolTip(Me.BarEdit, resources.GetString("BarEdit.ToolTip"))
        Me.BarEdit.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btnNuovo
        '
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.ImageIndex = 0
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'btnModifica
        '
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        Me.btnModifica.ImageIndex = 1
        Me.btnModifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.SubItemsExpandWidth = 14
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.ImageIndex = 2
        Me.btnElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.SubItemsExpandWidth = 14
        '
        'UcParagrafi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "UcParagrafi"
        Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlToolbar.ResumeLayout(False)
        Me.pnlToolbar.PerformLayout()
        Me.Toolbar.ResumeLayout(False)
        Me.barRicerca.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents Toolbar As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents BarEdit As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents barRicerca As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents TextBoxRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ListParagrafi As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
End Namespace
