Partial Class ctrWizardImpianti_Wizard
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnIndietro2 = New System.Windows.Forms.Label()
        Me.btnIndietro1 = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAvanti1 = New System.Windows.Forms.Label()
        Me.btnAvanti2 = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.PanelPallini = New System.Windows.Forms.Panel()
        Me.PanelgAIa = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PanelImggAIa = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabTutaria = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabAriaP = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabVuota = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabTelerisc = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabRadEl = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabTermoConv = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCamino = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPDC = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabSplit = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabBiomassa = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabAriaCalda = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCaldaie = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPDCGeo = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabBoiler = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabAcquaGas = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabAcquaPDC = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabVRFVRV = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabCogen = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabSolT = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabSolV = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabIbridi = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabFrigo = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.CtrWizardImpianti_TipoCircuito1 = New ArchiviUI.ctrWizardImpianti_TipoCircuito()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnAggiungi = New DevComponents.DotNetBar.ButtonX()
        Me.PanelTabcontrol = New System.Windows.Forms.Panel()
        Me.PanelTabSopra = New System.Windows.Forms.Panel()
        Me.PanelBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.btnIndietro.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.btnAvanti.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelPallini.SuspendLayout()
        Me.PanelgAIa.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelScelta.SuspendLayout()
        Me.PanelTabcontrol.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.PanelBottom.Controls.Add(Me.Line2)
        Me.PanelBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 642)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1112, 55)
        Me.PanelBottom.TabIndex = 2
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1112, 3)
        Me.Line2.TabIndex = 2
        Me.Line2.Text = "Line2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnIndietro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAvanti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPallini, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1112, 55)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.AutoSize = True
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Controls.Add(Me.Panel3)
        Me.btnIndietro.Controls.Add(Me.btnIndietro1)
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIndietro.Enabled = False
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnIndietro.HoverImage = My.Resources.Resources.wizIndietroHover
        Me.btnIndietro.Image = My.Resources.Resources.wizIndietro
        Me.btnIndietro.Location = New System.Drawing.Point(3, 0)
        Me.btnIndietro.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(123, 56)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnIndietro2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(31, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(92, 56)
        Me.Panel3.TabIndex = 0
        Me.Panel3.Visible = False
        '
        'btnIndietro2
        '
        Me.btnIndietro2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnIndietro2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnIndietro2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIndietro2.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro2.Name = "btnIndietro2"
        Me.btnIndietro2.Size = New System.Drawing.Size(92, 56)
        Me.btnIndietro2.TabIndex = 2
        Me.btnIndietro2.Text = "Indietro"
        Me.btnIndietro2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnIndietro1
        '
        Me.btnIndietro1.BackColor = System.Drawing.Color.White
        Me.btnIndietro1.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIndietro1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIndietro1.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnIndietro1.Name = "btnIndietro1"
        Me.btnIndietro1.Size = New System.Drawing.Size(31, 56)
        Me.btnIndietro1.Symbol = "58827"
        Me.btnIndietro1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIndietro1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnIndietro1.SymbolSize = 0.0!
        Me.btnIndietro1.TabIndex = 1
        Me.btnIndietro1.Visible = False
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.AutoSize = True
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Controls.Add(Me.Panel1)
        Me.btnAvanti.Controls.Add(Me.btnAvanti2)
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAvanti.HoverImage = My.Resources.Resources.wizAvantiHover
        Me.btnAvanti.Image = My.Resources.Resources.wizAvanti
        Me.btnAvanti.Location = New System.Drawing.Point(995, 0)
        Me.btnAvanti.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(114, 56)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnAvanti1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(83, 56)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Visible = False
        '
        'btnAvanti1
        '
        Me.btnAvanti1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAvanti1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnAvanti1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAvanti1.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti1.Name = "btnAvanti1"
        Me.btnAvanti1.Size = New System.Drawing.Size(83, 56)
        Me.btnAvanti1.TabIndex = 1
        Me.btnAvanti1.Text = "Avanti"
        Me.btnAvanti1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAvanti2
        '
        Me.btnAvanti2.BackColor = System.Drawing.Color.White
        Me.btnAvanti2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAvanti2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAvanti2.Location = New System.Drawing.Point(83, 0)
        Me.btnAvanti2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAvanti2.Name = "btnAvanti2"
        Me.btnAvanti2.Size = New System.Drawing.Size(31, 56)
        Me.btnAvanti2.Symbol = "58828"
        Me.btnAvanti2.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAvanti2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAvanti2.SymbolSize = 24.0!
        Me.btnAvanti2.TabIndex = 1
        Me.btnAvanti2.Visible = False
        '
        'PanelPallini
        '
        Me.PanelPallini.BackColor = System.Drawing.Color.White
        Me.PanelPallini.Controls.Add(Me.PanelgAIa)
        Me.PanelPallini.Controls.Add(Me.PanelImggAIa)
        Me.PanelPallini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelPallini.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPallini.Location = New System.Drawing.Point(132, 3)
        Me.PanelPallini.Name = "PanelPallini"
        Me.PanelPallini.Size = New System.Drawing.Size(857, 49)
        Me.PanelPallini.TabIndex = 2
        '
        'PanelgAIa
        '
        Me.PanelgAIa.Controls.Add(Me.LabelX2)
        Me.PanelgAIa.Controls.Add(Me.LabelX1)
        Me.PanelgAIa.Location = New System.Drawing.Point(85, 0)
        Me.PanelgAIa.Name = "PanelgAIa"
        Me.PanelgAIa.Size = New System.Drawing.Size(223, 49)
        Me.PanelgAIa.TabIndex = 0
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(3, 1)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(166, 24)
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = "APE SMART utilizza"
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX2.WordWrap = True
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(3, 23)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(226, 25)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "l’intelligenza artificiale di g<font color=""#BA1419""><b>AI</b></font>a"
        Me.LabelX1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX1.WordWrap = True
        '
        'PanelImggAIa
        '
        Me.PanelImggAIa.BackgroundImage = My.Resources.Resources.gaia
        Me.PanelImggAIa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImggAIa.Location = New System.Drawing.Point(32, 0)
        Me.PanelImggAIa.Name = "PanelImggAIa"
        Me.PanelImggAIa.Padding = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.PanelImggAIa.Size = New System.Drawing.Size(53, 49)
        Me.PanelImggAIa.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Line1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1112, 47)
        Me.Panel2.TabIndex = 4
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 44)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1112, 3)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(210, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(692, 36)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Seleziona tutte le tipologie di impianto presenti e vai avanti"
        '
        'TabControl1
        '
        Me.TabControl1.ActiveTabColor = System.Drawing.Color.White
        Me.TabControl1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl1.AdjustTopGap = 10
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl1.BeforeTouchSize = New System.Drawing.Size(1112, 637)
        Me.TabControl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseTabOnMiddleClick = False
        Me.TabControl1.Controls.Add(Me.TabTutaria)
        Me.TabControl1.Controls.Add(Me.TabAriaP)
        Me.TabControl1.Controls.Add(Me.TabVuota)
        Me.TabControl1.Controls.Add(Me.TabTelerisc)
        Me.TabControl1.Controls.Add(Me.TabRadEl)
        Me.TabControl1.Controls.Add(Me.TabTermoConv)
        Me.TabControl1.Controls.Add(Me.TabCamino)
        Me.TabControl1.Controls.Add(Me.TabPDC)
        Me.TabControl1.Controls.Add(Me.TabSplit)
        Me.TabControl1.Controls.Add(Me.TabBiomassa)
        Me.TabControl1.Controls.Add(Me.TabAriaCalda)
        Me.TabControl1.Controls.Add(Me.TabCaldaie)
        Me.TabControl1.Controls.Add(Me.TabPDCGeo)
        Me.TabControl1.Controls.Add(Me.TabBoiler)
        Me.TabControl1.Controls.Add(Me.TabAcquaGas)
        Me.TabControl1.Controls.Add(Me.TabAcquaPDC)
        Me.TabControl1.Controls.Add(Me.TabVRFVRV)
        Me.TabControl1.Controls.Add(Me.TabCogen)
        Me.TabControl1.Controls.Add(Me.TabSolT)
        Me.TabControl1.Controls.Add(Me.TabSolV)
        Me.TabControl1.Controls.Add(Me.TabIbridi)
        Me.TabControl1.Controls.Add(Me.TabFrigo)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.FixedSingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TabControl1.FocusOnTabClick = False
        Me.TabControl1.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.TabControl1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 50)
        Me.TabControl1.Location = New System.Drawing.Point(0, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(6, 0)
        Me.TabControl1.SeparatorColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TabControl1.ShowSeparator = False
        Me.TabControl1.Size = New System.Drawing.Size(1112, 637)
        Me.TabControl1.TabGap = 10
        Me.TabControl1.TabIndex = 5
        Me.TabControl1.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TabControl1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControl1.TextAlignment = System.Drawing.StringAlignment.Near
        Me.TabControl1.ThemeName = "TabRendererMetro"
        Me.TabControl1.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabTutaria
        '
        Me.TabTutaria.Image = My.Resources.Resources.caldaia
        Me.TabTutaria.ImageSize = New System.Drawing.Size(60, 60)
        Me.TabTutaria.Location = New System.Drawing.Point(59, 0)
        Me.TabTutaria.Name = "TabTutaria"
        Me.TabTutaria.ShowCloseButton = True
        Me.TabTutaria.Size = New System.Drawing.Size(1053, 637)
        Me.TabTutaria.TabIndex = 5
        Me.TabTutaria.ThemesEnabled = False
        '
        'TabAriaP
        '
        Me.TabAriaP.Image = Nothing
        Me.TabAriaP.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabAriaP.Location = New System.Drawing.Point(59, 0)
        Me.TabAriaP.Name = "TabAriaP"
        Me.TabAriaP.ShowCloseButton = True
        Me.TabAriaP.Size = New System.Drawing.Size(1053, 637)
        Me.TabAriaP.TabIndex = 20
        Me.TabAriaP.Text = "TabAriaP"
        Me.TabAriaP.ThemesEnabled = False
        '
        'TabVuota
        '
        Me.TabVuota.Image = Nothing
        Me.TabVuota.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabVuota.Location = New System.Drawing.Point(59, 0)
        Me.TabVuota.Name = "TabVuota"
        Me.TabVuota.ShowCloseButton = True
        Me.TabVuota.Size = New System.Drawing.Size(1053, 637)
        Me.TabVuota.TabIndex = 12
        Me.TabVuota.ThemesEnabled = False
        '
        'TabTelerisc
        '
        Me.TabTelerisc.Image = Nothing
        Me.TabTelerisc.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabTelerisc.Location = New System.Drawing.Point(59, 0)
        Me.TabTelerisc.Name = "TabTelerisc"
        Me.TabTelerisc.ShowCloseButton = True
        Me.TabTelerisc.Size = New System.Drawing.Size(1053, 637)
        Me.TabTelerisc.TabIndex = 11
        Me.TabTelerisc.ThemesEnabled = False
        '
        'TabRadEl
        '
        Me.TabRadEl.Image = Nothing
        Me.TabRadEl.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabRadEl.Location = New System.Drawing.Point(59, 0)
        Me.TabRadEl.Name = "TabRadEl"
        Me.TabRadEl.ShowCloseButton = True
        Me.TabRadEl.Size = New System.Drawing.Size(1053, 637)
        Me.TabRadEl.TabIndex = 8
        Me.TabRadEl.ThemesEnabled = False
        '
        'TabTermoConv
        '
        Me.TabTermoConv.Image = Nothing
        Me.TabTermoConv.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabTermoConv.Location = New System.Drawing.Point(59, 0)
        Me.TabTermoConv.Name = "TabTermoConv"
        Me.TabTermoConv.ShowCloseButton = True
        Me.TabTermoConv.Size = New System.Drawing.Size(1053, 637)
        Me.TabTermoConv.TabIndex = 7
        Me.TabTermoConv.ThemesEnabled = False
        '
        'TabCamino
        '
        Me.TabCamino.Image = Nothing
        Me.TabCamino.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabCamino.Location = New System.Drawing.Point(59, 0)
        Me.TabCamino.Name = "TabCamino"
        Me.TabCamino.ShowCloseButton = True
        Me.TabCamino.Size = New System.Drawing.Size(1053, 637)
        Me.TabCamino.TabIndex = 6
        Me.TabCamino.ThemesEnabled = False
        '
        'TabPDC
        '
        Me.TabPDC.Image = Nothing
        Me.TabPDC.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPDC.Location = New System.Drawing.Point(59, 0)
        Me.TabPDC.Name = "TabPDC"
        Me.TabPDC.ShowCloseButton = True
        Me.TabPDC.Size = New System.Drawing.Size(1053, 637)
        Me.TabPDC.TabIndex = 2
        Me.TabPDC.ThemesEnabled = False
        '
        'TabSplit
        '
        Me.TabSplit.Image = Nothing
        Me.TabSplit.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabSplit.Location = New System.Drawing.Point(59, 0)
        Me.TabSplit.Name = "TabSplit"
        Me.TabSplit.ShowCloseButton = True
        Me.TabSplit.Size = New System.Drawing.Size(1053, 637)
        Me.TabSplit.TabIndex = 3
        Me.TabSplit.ThemesEnabled = False
        '
        'TabBiomassa
        '
        Me.TabBiomassa.Image = Nothing
        Me.TabBiomassa.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabBiomassa.Location = New System.Drawing.Point(59, 0)
        Me.TabBiomassa.Name = "TabBiomassa"
        Me.TabBiomassa.ShowCloseButton = True
        Me.TabBiomassa.Size = New System.Drawing.Size(1053, 637)
        Me.TabBiomassa.TabIndex = 10
        Me.TabBiomassa.TabVisible = False
        Me.TabBiomassa.ThemesEnabled = False
        '
        'TabAriaCalda
        '
        Me.TabAriaCalda.Image = Nothing
        Me.TabAriaCalda.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabAriaCalda.Location = New System.Drawing.Point(59, 0)
        Me.TabAriaCalda.Name = "TabAriaCalda"
        Me.TabAriaCalda.ShowCloseButton = True
        Me.TabAriaCalda.Size = New System.Drawing.Size(1053, 637)
        Me.TabAriaCalda.TabIndex = 9
        Me.TabAriaCalda.TabVisible = False
        Me.TabAriaCalda.ThemesEnabled = False
        '
        'TabCaldaie
        '
        Me.TabCaldaie.Image = Nothing
        Me.TabCaldaie.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabCaldaie.Location = New System.Drawing.Point(59, 0)
        Me.TabCaldaie.Name = "TabCaldaie"
        Me.TabCaldaie.ShowCloseButton = True
        Me.TabCaldaie.Size = New System.Drawing.Size(1053, 637)
        Me.TabCaldaie.TabIndex = 1
        Me.TabCaldaie.ThemesEnabled = False
        '
        'TabPDCGeo
        '
        Me.TabPDCGeo.Image = Nothing
        Me.TabPDCGeo.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPDCGeo.Location = New System.Drawing.Point(59, 0)
        Me.TabPDCGeo.Name = "TabPDCGeo"
        Me.TabPDCGeo.ShowCloseButton = True
        Me.TabPDCGeo.Size = New System.Drawing.Size(1053, 637)
        Me.TabPDCGeo.TabIndex = 13
        Me.TabPDCGeo.Text = "TabPageAdv1"
        Me.TabPDCGeo.ThemesEnabled = False
        '
        'TabBoiler
        '
        Me.TabBoiler.Image = Nothing
        Me.TabBoiler.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabBoiler.Location = New System.Drawing.Point(59, 0)
        Me.TabBoiler.Name = "TabBoiler"
        Me.TabBoiler.ShowCloseButton = True
        Me.TabBoiler.Size = New System.Drawing.Size(1053, 637)
        Me.TabBoiler.TabIndex = 14
        Me.TabBoiler.Text = "TabPageAdv1"
        Me.TabBoiler.ThemesEnabled = False
        '
        'TabAcquaGas
        '
        Me.TabAcquaGas.Image = Nothing
        Me.TabAcquaGas.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabAcquaGas.Location = New System.Drawing.Point(59, 0)
        Me.TabAcquaGas.Name = "TabAcquaGas"
        Me.TabAcquaGas.ShowCloseButton = True
        Me.TabAcquaGas.Size = New System.Drawing.Size(1053, 637)
        Me.TabAcquaGas.TabIndex = 15
        Me.TabAcquaGas.Text = "TabPageAdv1"
        Me.TabAcquaGas.ThemesEnabled = False
        '
        'TabAcquaPDC
        '
        Me.TabAcquaPDC.Image = Nothing
        Me.TabAcquaPDC.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabAcquaPDC.Location = New System.Drawing.Point(59, 0)
        Me.TabAcquaPDC.Name = "TabAcquaPDC"
        Me.TabAcquaPDC.ShowCloseButton = True
        Me.TabAcquaPDC.Size = New System.Drawing.Size(1053, 637)
        Me.TabAcquaPDC.TabIndex = 16
        Me.TabAcquaPDC.Text = "TabPageAdv2"
        Me.TabAcquaPDC.ThemesEnabled = False
        '
        'TabVRFVRV
        '
        Me.TabVRFVRV.Image = Nothing
        Me.TabVRFVRV.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabVRFVRV.Location = New System.Drawing.Point(59, 0)
        Me.TabVRFVRV.Name = "TabVRFVRV"
        Me.TabVRFVRV.ShowCloseButton = True
        Me.TabVRFVRV.Size = New System.Drawing.Size(1053, 637)
        Me.TabVRFVRV.TabIndex = 17
        Me.TabVRFVRV.Text = "TabVRFVRV"
        Me.TabVRFVRV.ThemesEnabled = False
        '
        'TabCogen
        '
        Me.TabCogen.Image = Nothing
        Me.TabCogen.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabCogen.Location = New System.Drawing.Point(59, 0)
        Me.TabCogen.Name = "TabCogen"
        Me.TabCogen.ShowCloseButton = True
        Me.TabCogen.Size = New System.Drawing.Size(1053, 637)
        Me.TabCogen.TabIndex = 18
        Me.TabCogen.Text = "TabCogen"
        Me.TabCogen.ThemesEnabled = False
        '
        'TabSolT
        '
        Me.TabSolT.Image = Nothing
        Me.TabSolT.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabSolT.Location = New System.Drawing.Point(59, 0)
        Me.TabSolT.Name = "TabSolT"
        Me.TabSolT.ShowCloseButton = True
        Me.TabSolT.Size = New System.Drawing.Size(1053, 637)
        Me.TabSolT.TabIndex = 21
        Me.TabSolT.Text = "TabSolT"
        Me.TabSolT.ThemesEnabled = False
        '
        'TabSolV
        '
        Me.TabSolV.Image = Nothing
        Me.TabSolV.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabSolV.Location = New System.Drawing.Point(59, 0)
        Me.TabSolV.Name = "TabSolV"
        Me.TabSolV.ShowCloseButton = True
        Me.TabSolV.Size = New System.Drawing.Size(1053, 637)
        Me.TabSolV.TabIndex = 22
        Me.TabSolV.Text = "TabSolV"
        Me.TabSolV.ThemesEnabled = False
        '
        'TabIbridi
        '
        Me.TabIbridi.Image = Nothing
        Me.TabIbridi.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabIbridi.Location = New System.Drawing.Point(59, 0)
        Me.TabIbridi.Name = "TabIbridi"
        Me.TabIbridi.ShowCloseButton = True
        Me.TabIbridi.Size = New System.Drawing.Size(1053, 637)
        Me.TabIbridi.TabIndex = 23
        Me.TabIbridi.Text = "TabIbrido"
        Me.TabIbridi.ThemesEnabled = False
        '
        'TabFrigo
        '
        Me.TabFrigo.Image = Nothing
        Me.TabFrigo.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabFrigo.Location = New System.Drawing.Point(59, 0)
        Me.TabFrigo.Name = "TabFrigo"
        Me.TabFrigo.ShowCloseButton = True
        Me.TabFrigo.Size = New System.Drawing.Size(1053, 637)
        Me.TabFrigo.TabIndex = 24
        Me.TabFrigo.Text = "TabPageAdv1"
        Me.TabFrigo.ThemesEnabled = False
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelMain.Controls.Add(Me.CtrWizardImpianti_TipoCircuito1)
        Me.PanelMain.Controls.Add(Me.Panel2)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1112, 642)
        Me.PanelMain.TabIndex = 6
        '
        'CtrWizardImpianti_TipoCircuito1
        '
        Me.CtrWizardImpianti_TipoCircuito1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CtrWizardImpianti_TipoCircuito1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_TipoCircuito1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_TipoCircuito1.Location = New System.Drawing.Point(64, 69)
        Me.CtrWizardImpianti_TipoCircuito1.Name = "CtrWizardImpianti_TipoCircuito1"
        Me.CtrWizardImpianti_TipoCircuito1.Size = New System.Drawing.Size(984, 551)
        Me.CtrWizardImpianti_TipoCircuito1.TabIndex = 3
        '
        'PanelScelta
        '
        Me.PanelScelta.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelScelta.Controls.Add(Me.btnElimina)
        Me.PanelScelta.Controls.Add(Me.btnAggiungi)
        Me.PanelScelta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelScelta.Location = New System.Drawing.Point(0, 0)
        Me.PanelScelta.Name = "PanelScelta"
        Me.PanelScelta.Size = New System.Drawing.Size(1112, 642)
        Me.PanelScelta.TabIndex = 7
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.FocusCuesEnabled = False
        Me.btnElimina.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnElimina.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnElimina.Image = My.Resources.Resources.cancella_off
        Me.btnElimina.Location = New System.Drawing.Point(568, 173)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(479, 297)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnElimina.TabIndex = 0
        '
        'btnAggiungi
        '
        Me.btnAggiungi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiungi.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAggiungi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAggiungi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiungi.FocusCuesEnabled = False
        Me.btnAggiungi.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnAggiungi.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAggiungi.Image = My.Resources.Resources.aggiungi_on
        Me.btnAggiungi.Location = New System.Drawing.Point(65, 173)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnAggiungi.Size = New System.Drawing.Size(479, 297)
        Me.btnAggiungi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiungi.TabIndex = 0
        '
        'PanelTabcontrol
        '
        Me.PanelTabcontrol.Controls.Add(Me.TabControl1)
        Me.PanelTabcontrol.Controls.Add(Me.PanelTabSopra)
        Me.PanelTabcontrol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTabcontrol.Location = New System.Drawing.Point(0, 0)
        Me.PanelTabcontrol.Name = "PanelTabcontrol"
        Me.PanelTabcontrol.Size = New System.Drawing.Size(1112, 642)
        Me.PanelTabcontrol.TabIndex = 3
        '
        'PanelTabSopra
        '
        Me.PanelTabSopra.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTabSopra.Location = New System.Drawing.Point(0, 0)
        Me.PanelTabSopra.Name = "PanelTabSopra"
        Me.PanelTabSopra.Size = New System.Drawing.Size(1112, 5)
        Me.PanelTabSopra.TabIndex = 6
        '
        'ctrWizardImpianti_Wizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelTabcontrol)
        Me.Controls.Add(Me.PanelBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Wizard"
        Me.Size = New System.Drawing.Size(1112, 697)
        Me.PanelBottom.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.btnIndietro.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.btnAvanti.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelPallini.ResumeLayout(False)
        Me.PanelgAIa.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelScelta.ResumeLayout(False)
        Me.PanelTabcontrol.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
