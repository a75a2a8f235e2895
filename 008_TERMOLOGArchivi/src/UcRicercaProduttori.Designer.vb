Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcRicercaProduttori
    Inherits RensaTra.SearchAndEdit.SearchControlList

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcRicercaProduttori))
        Me.panelRicerca = New DevComponents.DotNetBar.RibbonPanel()
        Me.BarRicerca = New DevComponents.DotNetBar.RibbonBar()
        Me.TextBoxRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelBottom = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkSito = New System.Windows.Forms.LinkLabel()
        Me.LinkMail = New System.Windows.Forms.LinkLabel()
        Me.lblTel = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListRicerca
        '
        Me.ListRicerca.Border.Class = "ListViewBorder"
        Me.ListRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListRicerca.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ListRicerca, "ListRicerca")
        Me.ListRicerca.FullRowSelect = True
        '
        'SplitContainer
        '
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.PanelBottom)
        '
        'panelRicerca
        '
        resources.ApplyResources(Me.panelRicerca, "panelRicerca")
        Me.panelRicerca.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.panelRicerca.Name = "panelRicerca"
        Me.panelRicerca.StretchLastRibbonBar = True
        Me.panelRicerca.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'BarRicerca
        '
        Me.BarRicerca.AutoOverflowEnabled = True
        Me.BarRicerca.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.BarRicerca, "BarRicerca")
        Me.BarRicerca.DragDropSupport = True
        Me.BarRicerca.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BarRicerca.Name = "BarRicerca"
        Me.BarRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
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
        Me.TextBoxRicerca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TextBoxRicerca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBoxRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxRicerca.Border.Class = "TextBoxBorder"
        Me.TextBoxRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxRicerca.ButtonCustom.Image = CType(resources.GetObject("TextBoxRicerca.ButtonCustom.Image"), System.Drawing.Image)
        Me.TextBoxRicerca.ButtonCustom.Visible = True
        Me.TextBoxRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxRicerca.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TextBoxRicerca, "TextBoxRicerca")
        Me.TextBoxRicerca.Name = "TextBoxRicerca"
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.White
        Me.PanelBottom.BackgroundImage = My.Resources.Resources.azienda_60
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.PanelBottom.BorderColor = System.Drawing.Color.Silver
        Me.PanelBottom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PanelBottom.Controls.Add(Me.PictureBox1)
        Me.PanelBottom.Controls.Add(Me.LinkSito)
        Me.PanelBottom.Controls.Add(Me.LinkMail)
        Me.PanelBottom.Controls.Add(Me.lblTel)
        Me.PanelBottom.Controls.Add(Me.lblNome)
        Me.PanelBottom.Name = "PanelBottom"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'LinkSito
        '
        resources.ApplyResources(Me.LinkSito, "LinkSito")
        Me.LinkSito.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSito.LinkColor = System.Drawing.Color.Black
        Me.LinkSito.Name = "LinkSito"
        Me.LinkSito.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkSito, resources.GetString("LinkSito.ToolTip"))
        '
        'LinkMail
        '
        resources.ApplyResources(Me.LinkMail, "LinkMail")
        Me.LinkMail.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkMail.LinkColor = System.Drawing.Color.Black
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkMail, resources.GetString("LinkMail.ToolTip"))
        '
        'lblTel
        '
        resources.ApplyResources(Me.lblTel, "lblTel")
        Me.lblTel.Name = "lblTel"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'UcRicercaProduttori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.DettaglioOrientation = System.Windows.Forms.Orientation.Horizontal
        Me.Name = "UcRicercaProduttori"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBottom As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkSito As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents panelRicerca As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents BarRicerca As DevComponents.DotNetBar.RibbonBar
    Private WithEvents TextBoxRicerca As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
