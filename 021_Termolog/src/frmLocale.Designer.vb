<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocale
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocale))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelConPav = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHsopra = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHsotto = New RensaTra.Controlli.LogicalHighlighted()
        Me.txthNetta = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelLocale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.cmbUnità = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAmin1p5 = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtASoppalco = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkUsatoRegol = New System.Windows.Forms.CheckBox()
        Me.cmbTipologiaAmbiente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkPavimento = New System.Windows.Forms.CheckBox()
        Me.txtArea = New System.Windows.Forms.Label()
        Me.chkSoffitto = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbPavimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelGrafica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TokenEditor1 = New DevComponents.DotNetBar.Controls.TokenEditor()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CtrColore1 = New TERMOLOG.Strumenti.ctrColore()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ExpandablePanel_LOCALE_Ventilazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PanelIlluminazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.ExpandablePanel_LOCALE_ProgettoInvernale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.ExpandablePanel_LOCALE_ProgettoEstivo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaUIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaUIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RinominaUIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovaZRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaZRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RinominaZRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkGruppo = New System.Windows.Forms.CheckBox()
        Me.cmbElencoLocali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnContextZR = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnContextUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.CtrIlluminazioneLocale1 = New TERMOLOG.ctrIlluminazioneLocale()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelConPav.SuspendLayout()
        Me.PanelLocale.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGrafica.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.PanelIlluminazione.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'cmbZona
        '
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.DropDownWidth = 374
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        Me.cmbZona.Name = "cmbZona"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PanelConPav)
        Me.Panel1.Controls.Add(Me.PanelLocale)
        Me.Panel1.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'PanelConPav
        '
        Me.PanelConPav.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelConPav.Controls.Add(Me.Label12)
        Me.PanelConPav.Controls.Add(Me.Label5)
        Me.PanelConPav.Controls.Add(Me.Label6)
        Me.PanelConPav.Controls.Add(Me.txthNetta)
        Me.PanelConPav.Controls.Add(Me.chkSoffitto)
        Me.PanelConPav.Controls.Add(Me.cmbSoffitto)
        Me.PanelConPav.Controls.Add(Me.cmbPavimento)
        Me.PanelConPav.Controls.Add(Me.chkPavimento)
        Me.PanelConPav.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PanelConPav, "PanelConPav")
        Me.PanelConPav.HideControlsWhenCollapsed = True
        Me.PanelConPav.Name = "PanelConPav"
        Me.PanelConPav.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelConPav.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelConPav.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelConPav.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelConPav.Style.GradientAngle = 90
        Me.PanelConPav.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelConPav.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelConPav.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelConPav.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelConPav.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelConPav.TitleStyle.GradientAngle = 90
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtHsopra
        '
        Me.txtHsopra.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtHsopra, "txtHsopra")
        Me.txtHsopra.Name = "txtHsopra"
        Me.txtHsopra.TipDistanza = 7
        Me.txtHsopra.TipVisibile = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Name = "Label10"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Name = "Label11"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'txtHsotto
        '
        Me.txtHsotto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtHsotto, "txtHsotto")
        Me.txtHsotto.Name = "txtHsotto"
        Me.txtHsotto.TipDistanza = 7
        Me.txtHsotto.TipVisibile = False
        '
        'txthNetta
        '
        resources.ApplyResources(Me.txthNetta, "txthNetta")
        Me.txthNetta.Name = "txthNetta"
        Me.txthNetta.ReadOnly = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'PanelLocale
        '
        Me.PanelLocale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelLocale.Controls.Add(Me.cmbElencoLocali)
        Me.PanelLocale.Controls.Add(Me.txtHsopra)
        Me.PanelLocale.Controls.Add(Me.chkGruppo)
        Me.PanelLocale.Controls.Add(Me.Label8)
        Me.PanelLocale.Controls.Add(Me.btnContextZR)
        Me.PanelLocale.Controls.Add(Me.Label19)
        Me.PanelLocale.Controls.Add(Me.Label10)
        Me.PanelLocale.Controls.Add(Me.btnContextUI)
        Me.PanelLocale.Controls.Add(Me.Label11)
        Me.PanelLocale.Controls.Add(Me.cmbUnità)
        Me.PanelLocale.Controls.Add(Me.Label18)
        Me.PanelLocale.Controls.Add(Me.txtHsotto)
        Me.PanelLocale.Controls.Add(Me.Label16)
        Me.PanelLocale.Controls.Add(Me.txtAmin1p5)
        Me.PanelLocale.Controls.Add(Me.Label9)
        Me.PanelLocale.Controls.Add(Me.Label17)
        Me.PanelLocale.Controls.Add(Me.Label14)
        Me.PanelLocale.Controls.Add(Me.txtASoppalco)
        Me.PanelLocale.Controls.Add(Me.Label15)
        Me.PanelLocale.Controls.Add(Me.LogicalTipBox1)
        Me.PanelLocale.Controls.Add(Me.chkUsatoRegol)
        Me.PanelLocale.Controls.Add(Me.cmbTipologiaAmbiente)
        Me.PanelLocale.Controls.Add(Me.cmbZona)
        Me.PanelLocale.Controls.Add(Me.Label1)
        Me.PanelLocale.Controls.Add(Me.Label3)
        Me.PanelLocale.Controls.Add(Me.cmbLocale)
        Me.PanelLocale.Controls.Add(Me.txtArea)
        Me.PanelLocale.Controls.Add(Me.Label13)
        Me.PanelLocale.Controls.Add(Me.Label2)
        Me.PanelLocale.Controls.Add(Me.Label4)
        Me.PanelLocale.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PanelLocale, "PanelLocale")
        Me.PanelLocale.HideControlsWhenCollapsed = True
        Me.PanelLocale.Name = "PanelLocale"
        Me.PanelLocale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelLocale.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelLocale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelLocale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelLocale.Style.GradientAngle = 90
        Me.PanelLocale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelLocale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelLocale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelLocale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelLocale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelLocale.TitleStyle.GradientAngle = 90
        '
        'cmbUnità
        '
        Me.cmbUnità.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUnità.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnità.DropDownWidth = 374
        resources.ApplyResources(Me.cmbUnità, "cmbUnità")
        Me.cmbUnità.ForeColor = System.Drawing.Color.Black
        Me.cmbUnità.FormattingEnabled = True
        Me.cmbUnità.Name = "cmbUnità"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Name = "Label18"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Name = "Label16"
        '
        'txtAmin1p5
        '
        Me.txtAmin1p5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAmin1p5, "txtAmin1p5")
        Me.txtAmin1p5.Name = "txtAmin1p5"
        Me.txtAmin1p5.TipDistanza = 7
        Me.txtAmin1p5.TipVisibile = False
        Me.ToolTip1.SetToolTip(Me.txtAmin1p5, resources.GetString("txtAmin1p5.ToolTip"))
        Me.txtAmin1p5.ToolTip = "inserisci l’area della porzione di locale con altezza inferiore a 1,5m. Il valore " & _
    "verrà sottratto dalla superficie utile.  "
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Name = "Label14"
        '
        'txtASoppalco
        '
        Me.txtASoppalco.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtASoppalco, "txtASoppalco")
        Me.txtASoppalco.Name = "txtASoppalco"
        Me.txtASoppalco.TipDistanza = 7
        Me.txtASoppalco.TipVisibile = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox1.Image = My.Resources.help_16
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'chkUsatoRegol
        '
        resources.ApplyResources(Me.chkUsatoRegol, "chkUsatoRegol")
        Me.chkUsatoRegol.BackColor = System.Drawing.Color.White
        Me.chkUsatoRegol.Name = "chkUsatoRegol"
        Me.chkUsatoRegol.UseVisualStyleBackColor = False
        '
        'cmbTipologiaAmbiente
        '
        Me.cmbTipologiaAmbiente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaAmbiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaAmbiente.DropDownWidth = 450
        resources.ApplyResources(Me.cmbTipologiaAmbiente, "cmbTipologiaAmbiente")
        Me.cmbTipologiaAmbiente.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaAmbiente.FormattingEnabled = True
        Me.cmbTipologiaAmbiente.Name = "cmbTipologiaAmbiente"
        '
        'cmbLocale
        '
        Me.cmbLocale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("cmbLocale.AutoCompleteCustomSource"), resources.GetString("cmbLocale.AutoCompleteCustomSource1"), resources.GetString("cmbLocale.AutoCompleteCustomSource2"), resources.GetString("cmbLocale.AutoCompleteCustomSource3"), resources.GetString("cmbLocale.AutoCompleteCustomSource4"), resources.GetString("cmbLocale.AutoCompleteCustomSource5"), resources.GetString("cmbLocale.AutoCompleteCustomSource6"), resources.GetString("cmbLocale.AutoCompleteCustomSource7")})
        Me.cmbLocale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbLocale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbLocale, "cmbLocale")
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        Me.cmbLocale.Items.AddRange(New Object() {resources.GetString("cmbLocale.Items"), resources.GetString("cmbLocale.Items1"), resources.GetString("cmbLocale.Items2"), resources.GetString("cmbLocale.Items3"), resources.GetString("cmbLocale.Items4"), resources.GetString("cmbLocale.Items5"), resources.GetString("cmbLocale.Items6"), resources.GetString("cmbLocale.Items7")})
        Me.cmbLocale.Name = "cmbLocale"
        '
        'chkPavimento
        '
        resources.ApplyResources(Me.chkPavimento, "chkPavimento")
        Me.chkPavimento.BackColor = System.Drawing.Color.White
        Me.chkPavimento.Name = "chkPavimento"
        Me.chkPavimento.UseVisualStyleBackColor = False
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.Name = "txtArea"
        '
        'chkSoffitto
        '
        resources.ApplyResources(Me.chkSoffitto, "chkSoffitto")
        Me.chkSoffitto.BackColor = System.Drawing.Color.White
        Me.chkSoffitto.Name = "chkSoffitto"
        Me.chkSoffitto.UseVisualStyleBackColor = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        '
        'cmbPavimento
        '
        Me.cmbPavimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbPavimento, "cmbPavimento")
        Me.cmbPavimento.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento.FormattingEnabled = True
        Me.cmbPavimento.Name = "cmbPavimento"
        '
        'cmbSoffitto
        '
        Me.cmbSoffitto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbSoffitto, "cmbSoffitto")
        Me.cmbSoffitto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto.FormattingEnabled = True
        Me.cmbSoffitto.Name = "cmbSoffitto"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PanelGrafica)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'PanelGrafica
        '
        Me.PanelGrafica.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelGrafica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelGrafica.Controls.Add(Me.LinkLabel1)
        Me.PanelGrafica.Controls.Add(Me.TokenEditor1)
        Me.PanelGrafica.Controls.Add(Me.Label7)
        Me.PanelGrafica.Controls.Add(Me.CtrColore1)
        Me.PanelGrafica.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelGrafica.HideControlsWhenCollapsed = True
        resources.ApplyResources(Me.PanelGrafica, "PanelGrafica")
        Me.PanelGrafica.Name = "PanelGrafica"
        Me.PanelGrafica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelGrafica.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelGrafica.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelGrafica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelGrafica.Style.GradientAngle = 90
        Me.PanelGrafica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelGrafica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelGrafica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelGrafica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelGrafica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelGrafica.TitleStyle.GradientAngle = 90
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.BackColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'TokenEditor1
        '
        Me.TokenEditor1.BackColor = System.Drawing.Color.White
        Me.TokenEditor1.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.TokenEditor1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TokenEditor1.DropDownButtonVisible = True
        resources.ApplyResources(Me.TokenEditor1, "TokenEditor1")
        Me.TokenEditor1.Name = "TokenEditor1"
        Me.TokenEditor1.Separators.Add(resources.GetString("TokenEditor1.Separators"))
        Me.TokenEditor1.TextSeparator = ";"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'CtrColore1
        '
        resources.ApplyResources(Me.CtrColore1, "CtrColore1")
        Me.CtrColore1.BackColor = System.Drawing.Color.White
        Me.CtrColore1.ColoreBordo = System.Drawing.Color.White
        Me.CtrColore1.ColoreRiempiemento = System.Drawing.Color.White
        Me.CtrColore1.Name = "CtrColore1"
        Me.CtrColore1.NoSalva = True
        Me.CtrColore1.Solido = False
        Me.CtrColore1.Spessore = 0.0!
        Me.CtrColore1.Stile = -1
        Me.CtrColore1.TestoPulsante = "Salva combinazione"
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.ExpandablePanel_LOCALE_Ventilazione)
        Me.TabPage3.Name = "TabPage3"
        Me.ToolTip1.SetToolTip(Me.TabPage3, resources.GetString("TabPage3.ToolTip"))
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ExpandablePanel_LOCALE_Ventilazione
        '
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_Ventilazione, "ExpandablePanel_LOCALE_Ventilazione")
        Me.ExpandablePanel_LOCALE_Ventilazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_Ventilazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_Ventilazione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_LOCALE_Ventilazione.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_Ventilazione.Name = "ExpandablePanel_LOCALE_Ventilazione"
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.GradientAngle = 90
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.PanelIlluminazione)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'PanelIlluminazione
        '
        Me.PanelIlluminazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelIlluminazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelIlluminazione.Controls.Add(Me.CtrIlluminazioneLocale1)
        Me.PanelIlluminazione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PanelIlluminazione, "PanelIlluminazione")
        Me.PanelIlluminazione.HideControlsWhenCollapsed = True
        Me.PanelIlluminazione.Name = "PanelIlluminazione"
        Me.PanelIlluminazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelIlluminazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelIlluminazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelIlluminazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelIlluminazione.Style.GradientAngle = 90
        Me.PanelIlluminazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelIlluminazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelIlluminazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelIlluminazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelIlluminazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelIlluminazione.TitleStyle.GradientAngle = 90
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.ExpandablePanel_LOCALE_ProgettoInvernale)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ExpandablePanel_LOCALE_ProgettoInvernale
        '
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_ProgettoInvernale, "ExpandablePanel_LOCALE_ProgettoInvernale")
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Name = "ExpandablePanel_LOCALE_ProgettoInvernale"
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.GradientAngle = 90
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.ExpandablePanel_LOCALE_ProgettoEstivo)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'ExpandablePanel_LOCALE_ProgettoEstivo
        '
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_ProgettoEstivo, "ExpandablePanel_LOCALE_ProgettoEstivo")
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Name = "ExpandablePanel_LOCALE_ProgettoEstivo"
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.GradientAngle = 90
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaUIToolStripMenuItem, Me.DuplicaUIToolStripMenuItem, Me.RinominaUIToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovaUIToolStripMenuItem
        '
        Me.NuovaUIToolStripMenuItem.Name = "NuovaUIToolStripMenuItem"
        resources.ApplyResources(Me.NuovaUIToolStripMenuItem, "NuovaUIToolStripMenuItem")
        '
        'DuplicaUIToolStripMenuItem
        '
        Me.DuplicaUIToolStripMenuItem.Name = "DuplicaUIToolStripMenuItem"
        resources.ApplyResources(Me.DuplicaUIToolStripMenuItem, "DuplicaUIToolStripMenuItem")
        '
        'RinominaUIToolStripMenuItem
        '
        Me.RinominaUIToolStripMenuItem.Name = "RinominaUIToolStripMenuItem"
        resources.ApplyResources(Me.RinominaUIToolStripMenuItem, "RinominaUIToolStripMenuItem")
        '
        'ContextMenuStrip2
        '
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaZRToolStripMenuItem, Me.DuplicaZRToolStripMenuItem, Me.RinominaZRToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        '
        'NuovaZRToolStripMenuItem
        '
        Me.NuovaZRToolStripMenuItem.Name = "NuovaZRToolStripMenuItem"
        resources.ApplyResources(Me.NuovaZRToolStripMenuItem, "NuovaZRToolStripMenuItem")
        '
        'DuplicaZRToolStripMenuItem
        '
        Me.DuplicaZRToolStripMenuItem.Name = "DuplicaZRToolStripMenuItem"
        resources.ApplyResources(Me.DuplicaZRToolStripMenuItem, "DuplicaZRToolStripMenuItem")
        '
        'RinominaZRToolStripMenuItem
        '
        Me.RinominaZRToolStripMenuItem.Name = "RinominaZRToolStripMenuItem"
        resources.ApplyResources(Me.RinominaZRToolStripMenuItem, "RinominaZRToolStripMenuItem")
        '
        'chkGruppo
        '
        resources.ApplyResources(Me.chkGruppo, "chkGruppo")
        Me.chkGruppo.BackColor = System.Drawing.Color.White
        Me.chkGruppo.Name = "chkGruppo"
        Me.chkGruppo.UseVisualStyleBackColor = False
        '
        'cmbElencoLocali
        '
        Me.cmbElencoLocali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElencoLocali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElencoLocali.DropDownWidth = 350
        resources.ApplyResources(Me.cmbElencoLocali, "cmbElencoLocali")
        Me.cmbElencoLocali.ForeColor = System.Drawing.Color.Black
        Me.cmbElencoLocali.FormattingEnabled = True
        Me.cmbElencoLocali.Name = "cmbElencoLocali"
        '
        'btnContextZR
        '
        Me.btnContextZR.BackColor = System.Drawing.Color.White
        Me.btnContextZR.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnContextZR, "btnContextZR")
        Me.btnContextZR.Name = "btnContextZR"
        Me.btnContextZR.Symbol = "58836"
        Me.btnContextZR.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnContextZR.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnContextZR.SymbolSize = 0!
        Me.ToolTip1.SetToolTip(Me.btnContextZR, resources.GetString("btnContextZR.ToolTip"))
        '
        'btnContextUI
        '
        Me.btnContextUI.BackColor = System.Drawing.Color.White
        Me.btnContextUI.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnContextUI, "btnContextUI")
        Me.btnContextUI.Name = "btnContextUI"
        Me.btnContextUI.Symbol = "58836"
        Me.btnContextUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnContextUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnContextUI.SymbolSize = 0!
        Me.ToolTip1.SetToolTip(Me.btnContextUI, resources.GetString("btnContextUI.ToolTip"))
        '
        'CtrIlluminazioneLocale1
        '
        resources.ApplyResources(Me.CtrIlluminazioneLocale1, "CtrIlluminazioneLocale1")
        Me.CtrIlluminazioneLocale1.BackColor = System.Drawing.Color.White
        Me.CtrIlluminazioneLocale1.Classificazione = CType(0, Short)
        Me.CtrIlluminazioneLocale1.Locale = Nothing
        Me.CtrIlluminazioneLocale1.Name = "CtrIlluminazioneLocale1"
        Me.CtrIlluminazioneLocale1.SupLocale = 0.0R
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Name = "Label19"
        '
        'frmLocale
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLocale"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelConPav.ResumeLayout(False)
        Me.PanelConPav.PerformLayout()
        Me.PanelLocale.ResumeLayout(False)
        Me.PanelLocale.PerformLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelGrafica.ResumeLayout(False)
        Me.PanelGrafica.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.PanelIlluminazione.ResumeLayout(False)
        Me.PanelIlluminazione.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txthNetta As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkPavimento As System.Windows.Forms.CheckBox
    Friend WithEvents chkSoffitto As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtArea As System.Windows.Forms.Label
    Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPavimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSoffitto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CtrColore1 As TERMOLOG.Strumenti.ctrColore
    Friend WithEvents TokenEditor1 As DevComponents.DotNetBar.Controls.TokenEditor
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtrIlluminazioneLocale1 As TERMOLOG.ctrIlluminazioneLocale
    Friend WithEvents txtHsopra As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtHsotto As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PanelLocale As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelConPav As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelGrafica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelIlluminazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_LOCALE_Ventilazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents ExpandablePanel_LOCALE_ProgettoInvernale As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_LOCALE_ProgettoEstivo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmbTipologiaAmbiente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label13 As Label
    Friend WithEvents chkUsatoRegol As CheckBox
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtASoppalco As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtAmin1p5 As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label17 As Label
    Friend WithEvents cmbUnità As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label18 As Label
    Friend WithEvents btnContextZR As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents btnContextUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents NuovaUIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplicaUIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RinominaUIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents NuovaZRToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplicaZRToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RinominaZRToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmbElencoLocali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkGruppo As CheckBox
    Friend WithEvents Label19 As Label
End Class
