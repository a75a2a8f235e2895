Namespace TERMOLOG.IG
Partial Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrVisualizzazione))
        Me.ExpandablePanelLuci = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelColore = New System.Windows.Forms.Panel()
        Me.ColorCombControl1 = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelLuceSole = New System.Windows.Forms.Panel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.chkLuce1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkLuce2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkLuce3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkLuce4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkLuceSole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelColore1 = New System.Windows.Forms.Panel()
        Me.PanelColore2 = New System.Windows.Forms.Panel()
        Me.PanelColore3 = New System.Windows.Forms.Panel()
        Me.PanelColore4 = New System.Windows.Forms.Panel()
        Me.PanelColoreA = New System.Windows.Forms.Panel()
        Me.ExpandablePanelColori = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelColoreStrutture = New System.Windows.Forms.Panel()
        Me.ColorCombControl2 = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelLegendaStileElementi = New System.Windows.Forms.TableLayoutPanel()
        Me.lblColore1 = New System.Windows.Forms.Label()
        Me.pctColore7 = New System.Windows.Forms.PictureBox()
        Me.pctColore6 = New System.Windows.Forms.PictureBox()
        Me.pctColore1 = New System.Windows.Forms.PictureBox()
        Me.lblColore6 = New System.Windows.Forms.Label()
        Me.lblColore2 = New System.Windows.Forms.Label()
        Me.pctColore2 = New System.Windows.Forms.PictureBox()
        Me.lblColore7 = New System.Windows.Forms.Label()
        Me.lblColore3 = New System.Windows.Forms.Label()
        Me.lblColore4 = New System.Windows.Forms.Label()
        Me.lblColore5 = New System.Windows.Forms.Label()
        Me.pctColore3 = New System.Windows.Forms.PictureBox()
        Me.pctColore4 = New System.Windows.Forms.PictureBox()
        Me.pctColore5 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX6 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX7 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX8 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX9 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX10 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX11 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX12 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX13 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ItemPanelStileElementi = New DevComponents.DotNetBar.ItemPanel()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ExpandablePanelOpzioni = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3D = New System.Windows.Forms.TableLayoutPanel()
        Me.chkTRED_Ombra = New System.Windows.Forms.CheckBox()
        Me.TrackBarFocale = New System.Windows.Forms.TrackBar()
        Me.chkTRED_Base = New System.Windows.Forms.CheckBox()
        Me.TrackBar3D_Separa = New System.Windows.Forms.TrackBar()
        Me.TrackBarSemiTrasparenza = New System.Windows.Forms.TrackBar()
        Me.chkTREDBordi = New System.Windows.Forms.CheckBox()
        Me.chkTRED_Geo = New System.Windows.Forms.CheckBox()
        Me.chkTRED_Piani = New System.Windows.Forms.CheckBox()
        Me.ItemPanel2 = New DevComponents.DotNetBar.ItemPanel()
        Me.CheckBoxItem12 = New DevComponents.DotNetBar.CheckBoxItem()
        Me.CheckBoxItem14 = New DevComponents.DotNetBar.CheckBoxItem()
        Me.CheckBoxItem15 = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkTRED_Assonometria = New System.Windows.Forms.CheckBox()
        Me.chkTRED_SemiTrasp = New System.Windows.Forms.CheckBox()
        Me.chkTRED_Separa = New System.Windows.Forms.CheckBox()
        Me.lblFocale = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2D3D = New System.Windows.Forms.TableLayoutPanel()
        Me.chk2D3DAntiAlias = New System.Windows.Forms.CheckBox()
        Me.cmbQualiNomi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.chk2D3DNomi = New System.Windows.Forms.CheckBox()
        Me.chk2D3DEdificioGrigio = New System.Windows.Forms.CheckBox()
        Me.chk2D3DSunChart = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2D = New System.Windows.Forms.TableLayoutPanel()
        Me.chk2D_Griglia = New System.Windows.Forms.CheckBox()
        Me.chk2DRighelli = New System.Windows.Forms.CheckBox()
        Me.chk2DSfondo = New System.Windows.Forms.CheckBox()
        Me.TrackBarAttenuaSfondo = New System.Windows.Forms.TrackBar()
        Me.chk2DAttenuaSfondo = New System.Windows.Forms.CheckBox()
        Me.chk2DAbaco = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelLuci.SuspendLayout()
        Me.PanelColore.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.PanelLuceSole.SuspendLayout()
        Me.ExpandablePanelColori.SuspendLayout()
        Me.PanelColoreStrutture.SuspendLayout()
        Me.TableLayoutPanelLegendaStileElementi.SuspendLayout()
        CType(Me.pctColore7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctColore5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.ExpandablePanelOpzioni.SuspendLayout()
        Me.TableLayoutPanel3D.SuspendLayout()
        CType(Me.TrackBarFocale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar3D_Separa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarSemiTrasparenza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2D3D.SuspendLayout()
        Me.TableLayoutPanel2D.SuspendLayout()
        CType(Me.TrackBarAttenuaSfondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandablePanelLuci
        '
        resources.ApplyResources(Me.ExpandablePanelLuci, "ExpandablePanelLuci")
        Me.ExpandablePanelLuci.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelLuci.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelLuci.Controls.Add(Me.PanelColore)
        Me.ExpandablePanelLuci.Controls.Add(Me.TableLayoutPanel4)
        Me.ExpandablePanelLuci.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelLuci.HideControlsWhenCollapsed = True
        Me.ExpandablePanelLuci.Name = "ExpandablePanelLuci"
        '
        '
        '
        Me.ExpandablePanelLuci.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelLuci.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelLuci.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelLuci.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelLuci.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelLuci.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelLuci.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelLuci.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelLuci.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelLuci.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelLuci.TitleStyle.GradientAngle = 90
        '
        'PanelColore
        '
        resources.ApplyResources(Me.PanelColore, "PanelColore")
        Me.PanelColore.Controls.Add(Me.ColorCombControl1)
        Me.PanelColore.Name = "PanelColore"
        '
        'ColorCombControl1
        '
        Me.ColorCombControl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorCombControl1, "ColorCombControl1")
        Me.ColorCombControl1.ForeColor = System.Drawing.Color.DimGray
        Me.ColorCombControl1.Name = "ColorCombControl1"
        Me.ColorCombControl1.Tag = "0"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelLuceSole, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLuce1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLuce2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLuce3, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLuce4, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLuceSole, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelColore1, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelColore2, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelColore3, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelColore4, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.PanelColoreA, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PanelLuceSole
        '
        resources.ApplyResources(Me.PanelLuceSole, "PanelLuceSole")
        Me.PanelLuceSole.BackColor = System.Drawing.Color.White
        Me.PanelLuceSole.Controls.Add(Me.DateTimePicker1)
        Me.PanelLuceSole.Name = "PanelLuceSole"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'chkLuce1
        '
        resources.ApplyResources(Me.chkLuce1, "chkLuce1")
        '
        '
        '
        Me.chkLuce1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLuce1.Name = "chkLuce1"
        Me.chkLuce1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkLuce2
        '
        resources.ApplyResources(Me.chkLuce2, "chkLuce2")
        '
        '
        '
        Me.chkLuce2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLuce2.Name = "chkLuce2"
        Me.chkLuce2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkLuce3
        '
        resources.ApplyResources(Me.chkLuce3, "chkLuce3")
        '
        '
        '
        Me.chkLuce3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLuce3.Name = "chkLuce3"
        Me.chkLuce3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkLuce4
        '
        resources.ApplyResources(Me.chkLuce4, "chkLuce4")
        '
        '
        '
        Me.chkLuce4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLuce4.Name = "chkLuce4"
        Me.chkLuce4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkLuceSole
        '
        resources.ApplyResources(Me.chkLuceSole, "chkLuceSole")
        '
        '
        '
        Me.chkLuceSole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLuceSole.Name = "chkLuceSole"
        Me.chkLuceSole.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelColore1
        '
        Me.PanelColore1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelColore1, "PanelColore1")
        Me.PanelColore1.Name = "PanelColore1"
        '
        'PanelColore2
        '
        Me.PanelColore2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelColore2, "PanelColore2")
        Me.PanelColore2.Name = "PanelColore2"
        '
        'PanelColore3
        '
        Me.PanelColore3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelColore3, "PanelColore3")
        Me.PanelColore3.Name = "PanelColore3"
        '
        'PanelColore4
        '
        Me.PanelColore4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelColore4, "PanelColore4")
        Me.PanelColore4.Name = "PanelColore4"
        '
        'PanelColoreA
        '
        Me.PanelColoreA.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelColoreA, "PanelColoreA")
        Me.PanelColoreA.Name = "PanelColoreA"
        Me.PanelColoreA.Tag = "0"
        '
        'ExpandablePanelColori
        '
        resources.ApplyResources(Me.ExpandablePanelColori, "ExpandablePanelColori")
        Me.ExpandablePanelColori.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelColori.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelColori.Controls.Add(Me.PanelColoreStrutture)
        Me.ExpandablePanelColori.Controls.Add(Me.TableLayoutPanelLegendaStileElementi)
        Me.ExpandablePanelColori.Controls.Add(Me.Panel2)
        Me.ExpandablePanelColori.Controls.Add(Me.ItemPanelStileElementi)
        Me.ExpandablePanelColori.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelColori.HideControlsWhenCollapsed = True
        Me.ExpandablePanelColori.Name = "ExpandablePanelColori"
        '
        '
        '
        Me.ExpandablePanelColori.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelColori.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelColori.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelColori.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelColori.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelColori.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelColori.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelColori.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelColori.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelColori.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelColori.TitleStyle.GradientAngle = 90
        '
        'PanelColoreStrutture
        '
        Me.PanelColoreStrutture.BackColor = System.Drawing.Color.White
        Me.PanelColoreStrutture.Controls.Add(Me.ColorCombControl2)
        Me.PanelColoreStrutture.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelColoreStrutture, "PanelColoreStrutture")
        Me.PanelColoreStrutture.Name = "PanelColoreStrutture"
        '
        'ColorCombControl2
        '
        resources.ApplyResources(Me.ColorCombControl2, "ColorCombControl2")
        Me.ColorCombControl2.ForeColor = System.Drawing.Color.DimGray
        Me.ColorCombControl2.Name = "ColorCombControl2"
        Me.ColorCombControl2.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.ColorCombControl2, resources.GetString("ColorCombControl2.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TableLayoutPanelLegendaStileElementi
        '
        resources.ApplyResources(Me.TableLayoutPanelLegendaStileElementi, "TableLayoutPanelLegendaStileElementi")
        Me.TableLayoutPanelLegendaStileElementi.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore1, 0, 0)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore7, 1, 6)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore6, 1, 5)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore1, 1, 0)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore6, 0, 5)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore2, 0, 1)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore2, 1, 1)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore7, 0, 6)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore3, 0, 2)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore4, 0, 3)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.lblColore5, 0, 4)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore3, 1, 2)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore4, 1, 3)
        Me.TableLayoutPanelLegendaStileElementi.Controls.Add(Me.pctColore5, 1, 4)
        Me.TableLayoutPanelLegendaStileElementi.Name = "TableLayoutPanelLegendaStileElementi"
        '
        'lblColore1
        '
        resources.ApplyResources(Me.lblColore1, "lblColore1")
        Me.lblColore1.Name = "lblColore1"
        '
        'pctColore7
        '
        resources.ApplyResources(Me.pctColore7, "pctColore7")
        Me.pctColore7.Name = "pctColore7"
        Me.pctColore7.TabStop = False
        '
        'pctColore6
        '
        resources.ApplyResources(Me.pctColore6, "pctColore6")
        Me.pctColore6.Name = "pctColore6"
        Me.pctColore6.TabStop = False
        '
        'pctColore1
        '
        resources.ApplyResources(Me.pctColore1, "pctColore1")
        Me.pctColore1.Name = "pctColore1"
        Me.pctColore1.TabStop = False
        '
        'lblColore6
        '
        resources.ApplyResources(Me.lblColore6, "lblColore6")
        Me.lblColore6.Name = "lblColore6"
        '
        'lblColore2
        '
        resources.ApplyResources(Me.lblColore2, "lblColore2")
        Me.lblColore2.Name = "lblColore2"
        '
        'pctColore2
        '
        resources.ApplyResources(Me.pctColore2, "pctColore2")
        Me.pctColore2.Name = "pctColore2"
        Me.pctColore2.TabStop = False
        '
        'lblColore7
        '
        resources.ApplyResources(Me.lblColore7, "lblColore7")
        Me.lblColore7.Name = "lblColore7"
        '
        'lblColore3
        '
        resources.ApplyResources(Me.lblColore3, "lblColore3")
        Me.lblColore3.Name = "lblColore3"
        '
        'lblColore4
        '
        resources.ApplyResources(Me.lblColore4, "lblColore4")
        Me.lblColore4.Name = "lblColore4"
        '
        'lblColore5
        '
        resources.ApplyResources(Me.lblColore5, "lblColore5")
        Me.lblColore5.Name = "lblColore5"
        '
        'pctColore3
        '
        resources.ApplyResources(Me.pctColore3, "pctColore3")
        Me.pctColore3.Name = "pctColore3"
        Me.pctColore3.TabStop = False
        '
        'pctColore4
        '
        resources.ApplyResources(Me.pctColore4, "pctColore4")
        Me.pctColore4.Name = "pctColore4"
        Me.pctColore4.TabStop = False
        '
        'pctColore5
        '
        resources.ApplyResources(Me.pctColore5, "pctColore5")
        Me.pctColore5.Name = "pctColore5"
        Me.pctColore5.TabStop = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.CheckBoxX1)
        Me.Panel2.Controls.Add(Me.CheckBoxX2)
        Me.Panel2.Controls.Add(Me.CheckBoxX3)
        Me.Panel2.Controls.Add(Me.CheckBoxX4)
        Me.Panel2.Controls.Add(Me.CheckBoxX5)
        Me.Panel2.Controls.Add(Me.CheckBoxX6)
        Me.Panel2.Controls.Add(Me.CheckBoxX7)
        Me.Panel2.Controls.Add(Me.CheckBoxX8)
        Me.Panel2.Controls.Add(Me.CheckBoxX9)
        Me.Panel2.Controls.Add(Me.CheckBoxX10)
        Me.Panel2.Controls.Add(Me.CheckBoxX11)
        Me.Panel2.Controls.Add(Me.CheckBoxX12)
        Me.Panel2.Controls.Add(Me.CheckBoxX13)
        Me.Panel2.Name = "Panel2"
        '
        'CheckBoxX1
        '
        resources.ApplyResources(Me.CheckBoxX1, "CheckBoxX1")
        '
        '
        '
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX2
        '
        resources.ApplyResources(Me.CheckBoxX2, "CheckBoxX2")
        '
        '
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX3
        '
        resources.ApplyResources(Me.CheckBoxX3, "CheckBoxX3")
        '
        '
        '
        Me.CheckBoxX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX3.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX3.Name = "CheckBoxX3"
        Me.CheckBoxX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX4
        '
        resources.ApplyResources(Me.CheckBoxX4, "CheckBoxX4")
        '
        '
        '
        Me.CheckBoxX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX4.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX4.Name = "CheckBoxX4"
        Me.CheckBoxX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX5
        '
        resources.ApplyResources(Me.CheckBoxX5, "CheckBoxX5")
        '
        '
        '
        Me.CheckBoxX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX5.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX5.Name = "CheckBoxX5"
        Me.CheckBoxX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX6
        '
        resources.ApplyResources(Me.CheckBoxX6, "CheckBoxX6")
        '
        '
        '
        Me.CheckBoxX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX6.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX6.Name = "CheckBoxX6"
        Me.CheckBoxX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX7
        '
        resources.ApplyResources(Me.CheckBoxX7, "CheckBoxX7")
        '
        '
        '
        Me.CheckBoxX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX7.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX7.Name = "CheckBoxX7"
        Me.CheckBoxX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX8
        '
        resources.ApplyResources(Me.CheckBoxX8, "CheckBoxX8")
        '
        '
        '
        Me.CheckBoxX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX8.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX8.Name = "CheckBoxX8"
        Me.CheckBoxX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX9
        '
        resources.ApplyResources(Me.CheckBoxX9, "CheckBoxX9")
        '
        '
        '
        Me.CheckBoxX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX9.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX9.Name = "CheckBoxX9"
        Me.CheckBoxX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX10
        '
        resources.ApplyResources(Me.CheckBoxX10, "CheckBoxX10")
        '
        '
        '
        Me.CheckBoxX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX10.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX10.Name = "CheckBoxX10"
        Me.CheckBoxX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX11
        '
        resources.ApplyResources(Me.CheckBoxX11, "CheckBoxX11")
        '
        '
        '
        Me.CheckBoxX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX11.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX11.Name = "CheckBoxX11"
        Me.CheckBoxX11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX12
        '
        resources.ApplyResources(Me.CheckBoxX12, "CheckBoxX12")
        '
        '
        '
        Me.CheckBoxX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX12.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxX12.Name = "CheckBoxX12"
        Me.CheckBoxX12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CheckBoxX13
        '
        resources.ApplyResources(Me.CheckBoxX13, "CheckBoxX13")
        '
        '
        '
        Me.CheckBoxX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX13.Name = "CheckBoxX13"
        Me.CheckBoxX13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ItemPanelStileElementi
        '
        Me.ItemPanelStileElementi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ItemPanelStileElementi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelStileElementi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanelStileElementi, "ItemPanelStileElementi")
        Me.ItemPanelStileElementi.DragDropSupport = True
        Me.ItemPanelStileElementi.FadeEffect = False
        Me.ItemPanelStileElementi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        Me.ItemPanelStileElementi.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanelStileElementi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelStileElementi.Name = "ItemPanelStileElementi"
        Me.ItemPanelStileElementi.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ItemPanelStileElementi.TouchEnabled = False
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        Me.ButtonItem1.Stretch = True
        '
        'ExpandablePanelOpzioni
        '
        resources.ApplyResources(Me.ExpandablePanelOpzioni, "ExpandablePanelOpzioni")
        Me.ExpandablePanelOpzioni.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelOpzioni.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelOpzioni.Controls.Add(Me.TableLayoutPanel3D)
        Me.ExpandablePanelOpzioni.Controls.Add(Me.TableLayoutPanel2D3D)
        Me.ExpandablePanelOpzioni.Controls.Add(Me.TableLayoutPanel2D)
        Me.ExpandablePanelOpzioni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelOpzioni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelOpzioni.Name = "ExpandablePanelOpzioni"
        '
        '
        '
        Me.ExpandablePanelOpzioni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelOpzioni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelOpzioni.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelOpzioni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelOpzioni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelOpzioni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelOpzioni.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3D
        '
        resources.ApplyResources(Me.TableLayoutPanel3D, "TableLayoutPanel3D")
        Me.TableLayoutPanel3D.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Ombra, 0, 0)
        Me.TableLayoutPanel3D.Controls.Add(Me.TrackBarFocale, 1, 8)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Base, 0, 1)
        Me.TableLayoutPanel3D.Controls.Add(Me.TrackBar3D_Separa, 1, 7)
        Me.TableLayoutPanel3D.Controls.Add(Me.TrackBarSemiTrasparenza, 1, 6)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTREDBordi, 0, 2)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Geo, 0, 4)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Piani, 0, 3)
        Me.TableLayoutPanel3D.Controls.Add(Me.ItemPanel2, 0, 10)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Assonometria, 0, 5)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_SemiTrasp, 0, 6)
        Me.TableLayoutPanel3D.Controls.Add(Me.chkTRED_Separa, 0, 7)
        Me.TableLayoutPanel3D.Controls.Add(Me.lblFocale, 0, 8)
        Me.TableLayoutPanel3D.Controls.Add(Me.CheckBox1, 0, 9)
        Me.TableLayoutPanel3D.Name = "TableLayoutPanel3D"
        '
        'chkTRED_Ombra
        '
        resources.ApplyResources(Me.chkTRED_Ombra, "chkTRED_Ombra")
        Me.chkTRED_Ombra.Name = "chkTRED_Ombra"
        Me.chkTRED_Ombra.UseVisualStyleBackColor = True
        '
        'TrackBarFocale
        '
        resources.ApplyResources(Me.TrackBarFocale, "TrackBarFocale")
        Me.TrackBarFocale.LargeChange = 10
        Me.TrackBarFocale.Maximum = 200
        Me.TrackBarFocale.Minimum = 10
        Me.TrackBarFocale.Name = "TrackBarFocale"
        Me.TrackBarFocale.SmallChange = 5
        Me.TrackBarFocale.TickFrequency = 10
        Me.TrackBarFocale.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBarFocale.Value = 50
        '
        'chkTRED_Base
        '
        resources.ApplyResources(Me.chkTRED_Base, "chkTRED_Base")
        Me.chkTRED_Base.Name = "chkTRED_Base"
        Me.chkTRED_Base.UseVisualStyleBackColor = True
        '
        'TrackBar3D_Separa
        '
        resources.ApplyResources(Me.TrackBar3D_Separa, "TrackBar3D_Separa")
        Me.TrackBar3D_Separa.LargeChange = 10
        Me.TrackBar3D_Separa.Maximum = 100
        Me.TrackBar3D_Separa.Name = "TrackBar3D_Separa"
        Me.TrackBar3D_Separa.SmallChange = 5
        Me.TrackBar3D_Separa.TickFrequency = 10
        Me.TrackBar3D_Separa.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar3D_Separa.Value = 1
        '
        'TrackBarSemiTrasparenza
        '
        resources.ApplyResources(Me.TrackBarSemiTrasparenza, "TrackBarSemiTrasparenza")
        Me.TrackBarSemiTrasparenza.LargeChange = 10
        Me.TrackBarSemiTrasparenza.Maximum = 255
        Me.TrackBarSemiTrasparenza.Minimum = 1
        Me.TrackBarSemiTrasparenza.Name = "TrackBarSemiTrasparenza"
        Me.TrackBarSemiTrasparenza.SmallChange = 5
        Me.TrackBarSemiTrasparenza.TickFrequency = 10
        Me.TrackBarSemiTrasparenza.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBarSemiTrasparenza.Value = 1
        '
        'chkTREDBordi
        '
        resources.ApplyResources(Me.chkTREDBordi, "chkTREDBordi")
        Me.chkTREDBordi.Name = "chkTREDBordi"
        Me.chkTREDBordi.UseVisualStyleBackColor = True
        '
        'chkTRED_Geo
        '
        resources.ApplyResources(Me.chkTRED_Geo, "chkTRED_Geo")
        Me.chkTRED_Geo.Name = "chkTRED_Geo"
        Me.chkTRED_Geo.UseVisualStyleBackColor = True
        '
        'chkTRED_Piani
        '
        resources.ApplyResources(Me.chkTRED_Piani, "chkTRED_Piani")
        Me.chkTRED_Piani.Name = "chkTRED_Piani"
        Me.chkTRED_Piani.UseVisualStyleBackColor = True
        '
        'ItemPanel2
        '
        '
        '
        '
        Me.ItemPanel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel3D.SetColumnSpan(Me.ItemPanel2, 2)
        Me.ItemPanel2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanel2, "ItemPanel2")
        Me.ItemPanel2.DragDropSupport = True
        Me.ItemPanel2.FadeEffect = False
        Me.ItemPanel2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.CheckBoxItem12, Me.CheckBoxItem14, Me.CheckBoxItem15})
        Me.ItemPanel2.ItemSpacing = 0
        Me.ItemPanel2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel2.Name = "ItemPanel2"
        Me.ItemPanel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'CheckBoxItem12
        '
        Me.CheckBoxItem12.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxItem12.Checked = True
        Me.CheckBoxItem12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxItem12.Name = "CheckBoxItem12"
        resources.ApplyResources(Me.CheckBoxItem12, "CheckBoxItem12")
        '
        'CheckBoxItem14
        '
        Me.CheckBoxItem14.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxItem14.Name = "CheckBoxItem14"
        resources.ApplyResources(Me.CheckBoxItem14, "CheckBoxItem14")
        '
        'CheckBoxItem15
        '
        Me.CheckBoxItem15.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.CheckBoxItem15.Name = "CheckBoxItem15"
        resources.ApplyResources(Me.CheckBoxItem15, "CheckBoxItem15")
        '
        'chkTRED_Assonometria
        '
        resources.ApplyResources(Me.chkTRED_Assonometria, "chkTRED_Assonometria")
        Me.chkTRED_Assonometria.Name = "chkTRED_Assonometria"
        Me.chkTRED_Assonometria.UseVisualStyleBackColor = True
        '
        'chkTRED_SemiTrasp
        '
        resources.ApplyResources(Me.chkTRED_SemiTrasp, "chkTRED_SemiTrasp")
        Me.chkTRED_SemiTrasp.Name = "chkTRED_SemiTrasp"
        Me.chkTRED_SemiTrasp.UseVisualStyleBackColor = True
        '
        'chkTRED_Separa
        '
        resources.ApplyResources(Me.chkTRED_Separa, "chkTRED_Separa")
        Me.chkTRED_Separa.Name = "chkTRED_Separa"
        Me.chkTRED_Separa.UseVisualStyleBackColor = True
        '
        'lblFocale
        '
        resources.ApplyResources(Me.lblFocale, "lblFocale")
        Me.lblFocale.Name = "lblFocale"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2D3D
        '
        resources.ApplyResources(Me.TableLayoutPanel2D3D, "TableLayoutPanel2D3D")
        Me.TableLayoutPanel2D3D.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2D3D.Controls.Add(Me.chk2D3DAntiAlias, 0, 1)
        Me.TableLayoutPanel2D3D.Controls.Add(Me.cmbQualiNomi, 1, 0)
        Me.TableLayoutPanel2D3D.Controls.Add(Me.chk2D3DNomi, 0, 0)
        Me.TableLayoutPanel2D3D.Controls.Add(Me.chk2D3DEdificioGrigio, 0, 2)
        Me.TableLayoutPanel2D3D.Controls.Add(Me.chk2D3DSunChart, 0, 3)
        Me.TableLayoutPanel2D3D.Name = "TableLayoutPanel2D3D"
        '
        'chk2D3DAntiAlias
        '
        resources.ApplyResources(Me.chk2D3DAntiAlias, "chk2D3DAntiAlias")
        Me.chk2D3DAntiAlias.Name = "chk2D3DAntiAlias"
        Me.chk2D3DAntiAlias.UseVisualStyleBackColor = True
        '
        'cmbQualiNomi
        '
        Me.cmbQualiNomi.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbQualiNomi, "cmbQualiNomi")
        Me.cmbQualiNomi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbQualiNomi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQualiNomi.ForeColor = System.Drawing.Color.Black
        Me.cmbQualiNomi.FormattingEnabled = True
        Me.cmbQualiNomi.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbQualiNomi.Name = "cmbQualiNomi"
        Me.cmbQualiNomi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbQualiNomi, resources.GetString("cmbQualiNomi.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'chk2D3DNomi
        '
        resources.ApplyResources(Me.chk2D3DNomi, "chk2D3DNomi")
        Me.chk2D3DNomi.Name = "chk2D3DNomi"
        Me.chk2D3DNomi.UseVisualStyleBackColor = True
        '
        'chk2D3DEdificioGrigio
        '
        resources.ApplyResources(Me.chk2D3DEdificioGrigio, "chk2D3DEdificioGrigio")
        Me.chk2D3DEdificioGrigio.Name = "chk2D3DEdificioGrigio"
        Me.chk2D3DEdificioGrigio.UseVisualStyleBackColor = True
        '
        'chk2D3DSunChart
        '
        resources.ApplyResources(Me.chk2D3DSunChart, "chk2D3DSunChart")
        Me.chk2D3DSunChart.Name = "chk2D3DSunChart"
        Me.chk2D3DSunChart.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2D
        '
        resources.ApplyResources(Me.TableLayoutPanel2D, "TableLayoutPanel2D")
        Me.TableLayoutPanel2D.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2D.Controls.Add(Me.chk2D_Griglia, 0, 0)
        Me.TableLayoutPanel2D.Controls.Add(Me.chk2DRighelli, 0, 1)
        Me.TableLayoutPanel2D.Controls.Add(Me.chk2DSfondo, 0, 2)
        Me.TableLayoutPanel2D.Controls.Add(Me.TrackBarAttenuaSfondo, 1, 3)
        Me.TableLayoutPanel2D.Controls.Add(Me.chk2DAttenuaSfondo, 0, 3)
        Me.TableLayoutPanel2D.Controls.Add(Me.chk2DAbaco, 0, 4)
        Me.TableLayoutPanel2D.Name = "TableLayoutPanel2D"
        '
        'chk2D_Griglia
        '
        resources.ApplyResources(Me.chk2D_Griglia, "chk2D_Griglia")
        Me.chk2D_Griglia.Name = "chk2D_Griglia"
        Me.chk2D_Griglia.UseVisualStyleBackColor = True
        '
        'chk2DRighelli
        '
        resources.ApplyResources(Me.chk2DRighelli, "chk2DRighelli")
        Me.chk2DRighelli.Name = "chk2DRighelli"
        Me.chk2DRighelli.UseVisualStyleBackColor = True
        '
        'chk2DSfondo
        '
        resources.ApplyResources(Me.chk2DSfondo, "chk2DSfondo")
        Me.chk2DSfondo.Name = "chk2DSfondo"
        Me.chk2DSfondo.UseVisualStyleBackColor = True
        '
        'TrackBarAttenuaSfondo
        '
        resources.ApplyResources(Me.TrackBarAttenuaSfondo, "TrackBarAttenuaSfondo")
        Me.TrackBarAttenuaSfondo.LargeChange = 50
        Me.TrackBarAttenuaSfondo.Maximum = 255
        Me.TrackBarAttenuaSfondo.Name = "TrackBarAttenuaSfondo"
        Me.TrackBarAttenuaSfondo.SmallChange = 10
        Me.TrackBarAttenuaSfondo.TickFrequency = 10
        Me.TrackBarAttenuaSfondo.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBarAttenuaSfondo.Value = 128
        '
        'chk2DAttenuaSfondo
        '
        resources.ApplyResources(Me.chk2DAttenuaSfondo, "chk2DAttenuaSfondo")
        Me.chk2DAttenuaSfondo.Name = "chk2DAttenuaSfondo"
        Me.chk2DAttenuaSfondo.UseVisualStyleBackColor = True
        '
        'chk2DAbaco
        '
        resources.ApplyResources(Me.chk2DAbaco, "chk2DAbaco")
        Me.chk2DAbaco.Name = "chk2DAbaco"
        Me.chk2DAbaco.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ctrVisualizzazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ExpandablePanelLuci)
        Me.Controls.Add(Me.ExpandablePanelColori)
        Me.Controls.Add(Me.ExpandablePanelOpzioni)
        Me.Name = "ctrVisualizzazione"
        Me.ExpandablePanelLuci.ResumeLayout(False)
        Me.ExpandablePanelLuci.PerformLayout()
        Me.PanelColore.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.PanelLuceSole.ResumeLayout(False)
        Me.ExpandablePanelColori.ResumeLayout(False)
        Me.ExpandablePanelColori.PerformLayout()
        Me.PanelColoreStrutture.ResumeLayout(False)
        Me.PanelColoreStrutture.PerformLayout()
        Me.TableLayoutPanelLegendaStileElementi.ResumeLayout(False)
        Me.TableLayoutPanelLegendaStileElementi.PerformLayout()
        CType(Me.pctColore7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctColore5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ExpandablePanelOpzioni.ResumeLayout(False)
        Me.ExpandablePanelOpzioni.PerformLayout()
        Me.TableLayoutPanel3D.ResumeLayout(False)
        Me.TableLayoutPanel3D.PerformLayout()
        CType(Me.TrackBarFocale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar3D_Separa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarSemiTrasparenza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2D3D.ResumeLayout(False)
        Me.TableLayoutPanel2D3D.PerformLayout()
        Me.TableLayoutPanel2D.ResumeLayout(False)
        Me.TableLayoutPanel2D.PerformLayout()
        CType(Me.TrackBarAttenuaSfondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
