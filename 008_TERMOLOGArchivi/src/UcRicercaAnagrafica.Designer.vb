<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcRicercaAnagrafica
    Inherits RensaTra.SearchAndEdit.SearchControlTree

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcRicercaAnagrafica))
        Me.panelRicerca = New DevComponents.DotNetBar.RibbonPanel()
        Me.BarRicerca = New DevComponents.DotNetBar.RibbonBar()
        Me.TextBoxRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelBottom = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.PanelBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelTreeView
        '
        Me.TreeRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TreeRicerca.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.TreeRicerca.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.TreeRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeRicerca.ExpandBackColor = System.Drawing.Color.Gray
        Me.TreeRicerca.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.TreeRicerca.GridLinesColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.TreeRicerca.GridRowLines = True
        Me.TreeRicerca.Size = New System.Drawing.Size(1175, 291)
        '
        'SplitContainer
        '
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer.IsSplitterFixed = True
        Me.SplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.PanelBottom)
        Me.SplitContainer.Panel2MinSize = 85
        Me.SplitContainer.SplitterDistance = 291
        '
        'panelRicerca
        '
        Me.panelRicerca.AutoSize = True
        Me.panelRicerca.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.panelRicerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelRicerca.Location = New System.Drawing.Point(0, 0)
        Me.panelRicerca.Name = "panelRicerca"
        Me.panelRicerca.Padding = New System.Windows.Forms.Padding(3)
        Me.panelRicerca.Size = New System.Drawing.Size(735, 45)
        Me.panelRicerca.StretchLastRibbonBar = True
        Me.panelRicerca.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelRicerca.TabIndex = 5
        '
        'BarRicerca
        '
        Me.BarRicerca.AutoOverflowEnabled = True
        Me.BarRicerca.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BarRicerca.ContainerControlProcessDialogKey = True
        Me.BarRicerca.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarRicerca.DragDropSupport = True
        Me.BarRicerca.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BarRicerca.Location = New System.Drawing.Point(3, 3)
        Me.BarRicerca.Name = "BarRicerca"
        Me.BarRicerca.Size = New System.Drawing.Size(729, 39)
        Me.BarRicerca.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.BarRicerca.TabIndex = 0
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
        Me.TextBoxRicerca.Location = New System.Drawing.Point(45, 9)
        Me.TextBoxRicerca.Name = "TextBoxRicerca"
        Me.TextBoxRicerca.Size = New System.Drawing.Size(250, 22)
        Me.TextBoxRicerca.TabIndex = 23
        Me.TextBoxRicerca.WatermarkText = "Digita il testo da ricercare e premi INVIO"
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.White
        Me.PanelBottom.BackgroundImage = Global.TERMOLOG.Archivi.My.Resources.Resources.persone_60
        Me.PanelBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelBottom.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.PanelBottom.BorderColor = System.Drawing.Color.Silver
        Me.PanelBottom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PanelBottom.Controls.Add(Me.PictureBox1)
        Me.PanelBottom.Controls.Add(Me.LinkLabel2)
        Me.PanelBottom.Controls.Add(Me.LinkLabel1)
        Me.PanelBottom.Controls.Add(Me.Label3)
        Me.PanelBottom.Controls.Add(Me.Label2)
        Me.PanelBottom.Controls.Add(Me.Label1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottom.Location = New System.Drawing.Point(0, 0)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelBottom.Size = New System.Drawing.Size(1175, 216)
        Me.PanelBottom.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Location = New System.Drawing.Point(1048, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 210)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(84, 67)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(56, 13)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "LinkLabel1"
        Me.LinkLabel2.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(84, 52)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(56, 13)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(84, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label1"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(84, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Label1"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(84, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'UcRicercaAnagrafica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.DettaglioOrientation = System.Windows.Forms.Orientation.Horizontal
        Me.Name = "UcRicercaAnagrafica"
        CType(Me.TreeRicerca, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents panelRicerca As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents BarRicerca As DevComponents.DotNetBar.RibbonBar
    Private WithEvents TextBoxRicerca As DevComponents.DotNetBar.Controls.TextBoxX
End Class
