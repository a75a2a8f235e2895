Namespace SearchAndEdit
Partial Class SearchControlList
    Inherits SearchControlBase

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Friend WithEvents ImageListLista As ImageList
    Private WithEvents panelRicerca As DevComponents.DotNetBar.RibbonPanel


    Private WithEvents BarRicerca As DevComponents.DotNetBar.RibbonBar

    Private components As ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SearchControlList))
        Me.panelRicerca = New DevComponents.DotNetBar.RibbonPanel()
        Me.BarRicerca = New DevComponents.DotNetBar.RibbonBar()
        Me.TextBoxRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ListRicerca = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ImageListLista = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        '
        'SplitContainer.Panel1
        '
        resources.ApplyResources(Me.SplitContainer.Panel1, "SplitContainer.Panel1")
        Me.SplitContainer.Panel1.Controls.Add(Me.ListRicerca)
        '
        'SplitContainer.Panel2
        '
        resources.ApplyResources(Me.SplitContainer.Panel2, "SplitContainer.Panel2")
        Me.SplitContainer.Panel2.BackColor = System.Drawing.Color.White
        '
        'panelRicerca
        '
        resources.ApplyResources(Me.panelRicerca, "panelRicerca")
        Me.panelRicerca.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.panelRicerca.Name = "panelRicerca"
        Me.panelRicerca.StretchLastRibbonBar = True
        Me.panelRicerca.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'BarRicerca
        '
        resources.ApplyResources(Me.BarRicerca, "BarRicerca")
        Me.BarRicerca.AutoOverflowEnabled = True
        Me.BarRicerca.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.ContainerControlProcessDialogKey = True
        Me.BarRicerca.DragDropSupport = True
        Me.BarRicerca.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BarRicerca.Name = "BarRicerca"
        Me.BarRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.BarRicerca.TitleStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.BarRicerca.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.BarRicerca.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.TitleStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.BarRicerca.TitleStyle.TextColor = System.Drawing.Color.Gray
        Me.BarRicerca.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.TitleVisible = False
        Me.BarRicerca.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'TextBoxRicerca
        '
        resources.ApplyResources(Me.TextBoxRicerca, "TextBoxRicerca")
        Me.TextBoxRicerca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.TextBoxRicerca.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.TextBoxRicerca.BackColor = System.Drawing.Color.White
        Me.TextBoxRicerca.Border.Class = "TextBoxBorder"
        Me.TextBoxRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxRicerca.ButtonCustom.DisplayPosition = CType(resources.GetObject("TextBoxRicerca.ButtonCustom.DisplayPosition"), Integer)
        Me.TextBoxRicerca.ButtonCustom.Image = CType(resources.GetObject("TextBoxRicerca.ButtonCustom.Image"), System.Drawing.Image)
        Me.TextBoxRicerca.ButtonCustom.Text = resources.GetString("TextBoxRicerca.ButtonCustom.Text")
        Me.TextBoxRicerca.ButtonCustom.Tooltip = resources.GetString("TextBoxRicerca.ButtonCustom.Tooltip")
        Me.TextBoxRicerca.ButtonCustom.Visible = True
        Me.TextBoxRicerca.ButtonCustom2.DisplayPosition = CType(resources.GetObject("TextBoxRicerca.ButtonCustom2.DisplayPosition"), Integer)
        Me.TextBoxRicerca.ButtonCustom2.Image = CType(resources.GetObject("TextBoxRicerca.ButtonCustom2.Image"), System.Drawing.Image)
        Me.TextBoxRicerca.ButtonCustom2.Text = resources.GetString("TextBoxRicerca.ButtonCustom2.Text")
        Me.TextBoxRicerca.ButtonCustom2.Tooltip = resources.GetString("TextBoxRicerca.ButtonCustom2.Tooltip")
        Me.TextBoxRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxRicerca.ForeColor = System.Drawing.Color.Black
        Me.TextBoxRicerca.Name = "TextBoxRicerca"
        '
        'ListRicerca
        '
        resources.ApplyResources(Me.ListRicerca, "ListRicerca")
        Me.ListRicerca.BackColor = System.Drawing.Color.White
        Me.ListRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListRicerca.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListRicerca.ForeColor = System.Drawing.Color.Black
        Me.ListRicerca.HideSelection = False
        Me.ListRicerca.LargeImageList = Me.ImageListLista
        Me.ListRicerca.MultiSelect = False
        Me.ListRicerca.Name = "ListRicerca"
        Me.ListRicerca.UseCompatibleStateImageBehavior = False
        Me.ListRicerca.View = System.Windows.Forms.View.Details
        '
        'ImageListLista
        '
        Me.ImageListLista.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListLista, "ImageListLista")
        Me.ImageListLista.TransparentColor = System.Drawing.Color.Transparent
        '
        'SearchControlList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "SearchControlList"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents ListRicerca As DevComponents.DotNetBar.Controls.ListViewEx
    Private WithEvents TextBoxRicerca As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
