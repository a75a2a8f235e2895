<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_SI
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_SI))
		Me.Panel_Idronico = New System.Windows.Forms.Panel()
		Me.lblDistribuzioneTab = New System.Windows.Forms.Label()
		Me.tipDistribuzioneTab = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.tipAnalitico = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.CheckBox1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.RadioIdronico_Dettagliato = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.RadioIdronico_Tabellare = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkIdronico_ConRicircolo = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.RadioIdronicoH_Tabellare_piu_Dettagliato = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.Panel_Aeraulico = New System.Windows.Forms.Panel()
		Me.tipDistribuzione = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.tipMistoAriaAcqua = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.txtAeraulico_TemperaturaImmissioneAria = New System.Windows.Forms.NumericUpDown()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.RadioAeraulico_Analitico = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.RadioAeraulico_Semplificato = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.chkAeraulico_SoddisfaServizioVentilazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.chkAeraulico_MistoAriaAcqua = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.cmbTipoSI = New System.Windows.Forms.ComboBox()
		Me.RadioButton1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.RadioButton2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.RadioButton3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.lblPrioritaRamificazioni = New System.Windows.Forms.Label()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
		Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
		Me.lblCodice = New System.Windows.Forms.Label()
		Me.lblNome = New System.Windows.Forms.Label()
		Me.chkAttivaSI = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.tipSI = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.tipCodice = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.tipRipartizione = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.chkRipartizione = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.PanelSI = New System.Windows.Forms.Panel()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.Panel_Polivalente = New System.Windows.Forms.Panel()
		Me.cmbTipologiaPolivalente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.lblTipologiaPolivalente = New System.Windows.Forms.Label()
		Me.TipPolivalente = New RensaTra.Controlli.LogicalTipBox(Me.components)
		Me.Label1 = New System.Windows.Forms.Label()
		Me.chkPolivalente = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
		Me.Panel_Idronico.SuspendLayout()
		CType(Me.tipDistribuzioneTab, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tipAnalitico, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel_Aeraulico.SuspendLayout()
		CType(Me.tipDistribuzione, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tipMistoAriaAcqua, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtAeraulico_TemperaturaImmissioneAria, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tipSI, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tipCodice, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tipRipartizione, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelSI.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.Panel_Polivalente.SuspendLayout()
		CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FlowLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel_Idronico
		'
		resources.ApplyResources(Me.Panel_Idronico, "Panel_Idronico")
		Me.Panel_Idronico.Controls.Add(Me.lblDistribuzioneTab)
		Me.Panel_Idronico.Controls.Add(Me.tipDistribuzioneTab)
		Me.Panel_Idronico.Controls.Add(Me.tipAnalitico)
		Me.Panel_Idronico.Controls.Add(Me.CheckBox1)
		Me.Panel_Idronico.Controls.Add(Me.Label3)
		Me.Panel_Idronico.Controls.Add(Me.RadioIdronico_Dettagliato)
		Me.Panel_Idronico.Controls.Add(Me.RadioIdronico_Tabellare)
		Me.Panel_Idronico.Controls.Add(Me.chkIdronico_ConRicircolo)
		Me.Panel_Idronico.Controls.Add(Me.RadioIdronicoH_Tabellare_piu_Dettagliato)
		Me.Panel_Idronico.Name = "Panel_Idronico"
		'
		'lblDistribuzioneTab
		'
		resources.ApplyResources(Me.lblDistribuzioneTab, "lblDistribuzioneTab")
		Me.lblDistribuzioneTab.Name = "lblDistribuzioneTab"
		'
		'tipDistribuzioneTab
		'
		Me.tipDistribuzioneTab.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipDistribuzioneTab, "tipDistribuzioneTab")
		Me.tipDistribuzioneTab.Name = "tipDistribuzioneTab"
		Me.tipDistribuzioneTab.TabStop = False
		'
		'tipAnalitico
		'
		Me.tipAnalitico.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipAnalitico, "tipAnalitico")
		Me.tipAnalitico.Name = "tipAnalitico"
		Me.tipAnalitico.TabStop = False
		'
		'CheckBox1
		'
		resources.ApplyResources(Me.CheckBox1, "CheckBox1")
		'
		'
		'
		Me.CheckBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.CheckBox1.FocusCuesEnabled = False
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'RadioIdronico_Dettagliato
		'
		resources.ApplyResources(Me.RadioIdronico_Dettagliato, "RadioIdronico_Dettagliato")
		'
		'
		'
		Me.RadioIdronico_Dettagliato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioIdronico_Dettagliato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		Me.RadioIdronico_Dettagliato.FocusCuesEnabled = False
		Me.RadioIdronico_Dettagliato.Name = "RadioIdronico_Dettagliato"
		Me.RadioIdronico_Dettagliato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'RadioIdronico_Tabellare
		'
		resources.ApplyResources(Me.RadioIdronico_Tabellare, "RadioIdronico_Tabellare")
		'
		'
		'
		Me.RadioIdronico_Tabellare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioIdronico_Tabellare.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		Me.RadioIdronico_Tabellare.FocusCuesEnabled = False
		Me.RadioIdronico_Tabellare.Name = "RadioIdronico_Tabellare"
		Me.RadioIdronico_Tabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkIdronico_ConRicircolo
		'
		resources.ApplyResources(Me.chkIdronico_ConRicircolo, "chkIdronico_ConRicircolo")
		'
		'
		'
		Me.chkIdronico_ConRicircolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkIdronico_ConRicircolo.FocusCuesEnabled = False
		Me.chkIdronico_ConRicircolo.Name = "chkIdronico_ConRicircolo"
		Me.chkIdronico_ConRicircolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'RadioIdronicoH_Tabellare_piu_Dettagliato
		'
		resources.ApplyResources(Me.RadioIdronicoH_Tabellare_piu_Dettagliato, "RadioIdronicoH_Tabellare_piu_Dettagliato")
		'
		'
		'
		Me.RadioIdronicoH_Tabellare_piu_Dettagliato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioIdronicoH_Tabellare_piu_Dettagliato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		Me.RadioIdronicoH_Tabellare_piu_Dettagliato.Name = "RadioIdronicoH_Tabellare_piu_Dettagliato"
		Me.RadioIdronicoH_Tabellare_piu_Dettagliato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'Panel_Aeraulico
		'
		resources.ApplyResources(Me.Panel_Aeraulico, "Panel_Aeraulico")
		Me.Panel_Aeraulico.Controls.Add(Me.tipDistribuzione)
		Me.Panel_Aeraulico.Controls.Add(Me.tipMistoAriaAcqua)
		Me.Panel_Aeraulico.Controls.Add(Me.txtAeraulico_TemperaturaImmissioneAria)
		Me.Panel_Aeraulico.Controls.Add(Me.Label6)
		Me.Panel_Aeraulico.Controls.Add(Me.RadioAeraulico_Analitico)
		Me.Panel_Aeraulico.Controls.Add(Me.RadioAeraulico_Semplificato)
		Me.Panel_Aeraulico.Controls.Add(Me.chkAeraulico_SoddisfaServizioVentilazione)
		Me.Panel_Aeraulico.Controls.Add(Me.Label5)
		Me.Panel_Aeraulico.Controls.Add(Me.Label4)
		Me.Panel_Aeraulico.Controls.Add(Me.chkAeraulico_MistoAriaAcqua)
		Me.Panel_Aeraulico.Name = "Panel_Aeraulico"
		'
		'tipDistribuzione
		'
		Me.tipDistribuzione.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipDistribuzione, "tipDistribuzione")
		Me.tipDistribuzione.Name = "tipDistribuzione"
		Me.tipDistribuzione.TabStop = False
		'
		'tipMistoAriaAcqua
		'
		Me.tipMistoAriaAcqua.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipMistoAriaAcqua, "tipMistoAriaAcqua")
		Me.tipMistoAriaAcqua.Name = "tipMistoAriaAcqua"
		Me.tipMistoAriaAcqua.TabStop = False
		'
		'txtAeraulico_TemperaturaImmissioneAria
		'
		Me.txtAeraulico_TemperaturaImmissioneAria.DecimalPlaces = 1
		resources.ApplyResources(Me.txtAeraulico_TemperaturaImmissioneAria, "txtAeraulico_TemperaturaImmissioneAria")
		Me.txtAeraulico_TemperaturaImmissioneAria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
		Me.txtAeraulico_TemperaturaImmissioneAria.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
		Me.txtAeraulico_TemperaturaImmissioneAria.Name = "txtAeraulico_TemperaturaImmissioneAria"
		Me.txtAeraulico_TemperaturaImmissioneAria.Value = New Decimal(New Integer() {20, 0, 0, 0})
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		'
		'RadioAeraulico_Analitico
		'
		resources.ApplyResources(Me.RadioAeraulico_Analitico, "RadioAeraulico_Analitico")
		'
		'
		'
		Me.RadioAeraulico_Analitico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioAeraulico_Analitico.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		Me.RadioAeraulico_Analitico.FocusCuesEnabled = False
		Me.RadioAeraulico_Analitico.Name = "RadioAeraulico_Analitico"
		Me.RadioAeraulico_Analitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'RadioAeraulico_Semplificato
		'
		resources.ApplyResources(Me.RadioAeraulico_Semplificato, "RadioAeraulico_Semplificato")
		'
		'
		'
		Me.RadioAeraulico_Semplificato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioAeraulico_Semplificato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		Me.RadioAeraulico_Semplificato.FocusCuesEnabled = False
		Me.RadioAeraulico_Semplificato.Name = "RadioAeraulico_Semplificato"
		Me.RadioAeraulico_Semplificato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'chkAeraulico_SoddisfaServizioVentilazione
		'
		resources.ApplyResources(Me.chkAeraulico_SoddisfaServizioVentilazione, "chkAeraulico_SoddisfaServizioVentilazione")
		'
		'
		'
		Me.chkAeraulico_SoddisfaServizioVentilazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkAeraulico_SoddisfaServizioVentilazione.FocusCuesEnabled = False
		Me.chkAeraulico_SoddisfaServizioVentilazione.Name = "chkAeraulico_SoddisfaServizioVentilazione"
		Me.chkAeraulico_SoddisfaServizioVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.Name = "Label5"
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'chkAeraulico_MistoAriaAcqua
		'
		resources.ApplyResources(Me.chkAeraulico_MistoAriaAcqua, "chkAeraulico_MistoAriaAcqua")
		'
		'
		'
		Me.chkAeraulico_MistoAriaAcqua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkAeraulico_MistoAriaAcqua.FocusCuesEnabled = False
		Me.chkAeraulico_MistoAriaAcqua.Name = "chkAeraulico_MistoAriaAcqua"
		Me.chkAeraulico_MistoAriaAcqua.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'cmbTipoSI
		'
		Me.cmbTipoSI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTipoSI.FormattingEnabled = True
		resources.ApplyResources(Me.cmbTipoSI, "cmbTipoSI")
		Me.cmbTipoSI.Name = "cmbTipoSI"
		'
		'RadioButton1
		'
		'
		'
		'
		Me.RadioButton1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioButton1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		resources.ApplyResources(Me.RadioButton1, "RadioButton1")
		Me.RadioButton1.Name = "RadioButton1"
		Me.RadioButton1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'RadioButton2
		'
		'
		'
		'
		Me.RadioButton2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioButton2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		resources.ApplyResources(Me.RadioButton2, "RadioButton2")
		Me.RadioButton2.Name = "RadioButton2"
		Me.RadioButton2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'RadioButton3
		'
		'
		'
		'
		Me.RadioButton3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RadioButton3.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
		resources.ApplyResources(Me.RadioButton3, "RadioButton3")
		Me.RadioButton3.Name = "RadioButton3"
		Me.RadioButton3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblPrioritaRamificazioni
		'
		resources.ApplyResources(Me.lblPrioritaRamificazioni, "lblPrioritaRamificazioni")
		Me.lblPrioritaRamificazioni.Name = "lblPrioritaRamificazioni"
		'
		'lblCodice
		'
		resources.ApplyResources(Me.lblCodice, "lblCodice")
		Me.lblCodice.Name = "lblCodice"
		'
		'lblNome
		'
		resources.ApplyResources(Me.lblNome, "lblNome")
		Me.lblNome.Name = "lblNome"
		'
		'txtNome
		'
		'
		'
		'
		Me.txtNome.Border.Class = "TextBoxBorder"
		Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.txtNome, "txtNome")
		Me.txtNome.Name = "txtNome"
		Me.txtNome.PreventEnterBeep = True
		Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
		Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
		'
		'txtCodice
		'
		'
		'
		'
		Me.txtCodice.Border.Class = "TextBoxBorder"
		Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		resources.ApplyResources(Me.txtCodice, "txtCodice")
		Me.txtCodice.Name = "txtCodice"
		Me.txtCodice.PreventEnterBeep = True
		Me.ToolTip1.SetToolTip(Me.txtCodice, resources.GetString("txtCodice.ToolTip"))
		Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
		'
		'chkAttivaSI
		'
		resources.ApplyResources(Me.chkAttivaSI, "chkAttivaSI")
		'
		'
		'
		Me.chkAttivaSI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkAttivaSI.Name = "chkAttivaSI"
		Me.chkAttivaSI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'tipSI
		'
		Me.tipSI.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipSI, "tipSI")
		Me.tipSI.Name = "tipSI"
		Me.tipSI.TabStop = False
		'
		'tipCodice
		'
		Me.tipCodice.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.tipCodice, "tipCodice")
		Me.tipCodice.Name = "tipCodice"
		Me.tipCodice.TabStop = False
		'
		'tipRipartizione
		'
		Me.tipRipartizione.Cursor = System.Windows.Forms.Cursors.Hand
		Me.tipRipartizione.Image = My.Resources.Resources.help_16
		resources.ApplyResources(Me.tipRipartizione, "tipRipartizione")
		Me.tipRipartizione.Name = "tipRipartizione"
		Me.tipRipartizione.TabStop = False
		'
		'chkRipartizione
		'
		resources.ApplyResources(Me.chkRipartizione, "chkRipartizione")
		'
		'
		'
		Me.chkRipartizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkRipartizione.Name = "chkRipartizione"
		Me.chkRipartizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'PanelSI
		'
		resources.ApplyResources(Me.PanelSI, "PanelSI")
		Me.PanelSI.Controls.Add(Me.TableLayoutPanel1)
		Me.PanelSI.Controls.Add(Me.txtCodice)
		Me.PanelSI.Controls.Add(Me.txtNome)
		Me.PanelSI.Controls.Add(Me.lblCodice)
		Me.PanelSI.Controls.Add(Me.lblNome)
		Me.PanelSI.Controls.Add(Me.FlowLayoutPanel1)
		Me.PanelSI.Controls.Add(Me.tipRipartizione)
		Me.PanelSI.Controls.Add(Me.chkRipartizione)
		Me.PanelSI.Controls.Add(Me.tipCodice)
		Me.PanelSI.Controls.Add(Me.tipSI)
		Me.PanelSI.Controls.Add(Me.lblPrioritaRamificazioni)
		Me.PanelSI.Controls.Add(Me.cmbTipoSI)
		Me.PanelSI.Name = "PanelSI"
		'
		'TableLayoutPanel1
		'
		resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
		Me.TableLayoutPanel1.Controls.Add(Me.chkAttivaSI, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.Panel_Aeraulico, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.Panel_Idronico, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Panel_Polivalente, 0, 2)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		'
		'Panel_Polivalente
		'
		resources.ApplyResources(Me.Panel_Polivalente, "Panel_Polivalente")
		Me.Panel_Polivalente.Controls.Add(Me.cmbTipologiaPolivalente)
		Me.Panel_Polivalente.Controls.Add(Me.lblTipologiaPolivalente)
		Me.Panel_Polivalente.Controls.Add(Me.TipPolivalente)
		Me.Panel_Polivalente.Controls.Add(Me.Label1)
		Me.Panel_Polivalente.Controls.Add(Me.chkPolivalente)
		Me.Panel_Polivalente.Name = "Panel_Polivalente"
		'
		'cmbTipologiaPolivalente
		'
		Me.cmbTipologiaPolivalente.DisplayMember = "Text"
		Me.cmbTipologiaPolivalente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbTipologiaPolivalente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cmbTipologiaPolivalente, "cmbTipologiaPolivalente")
		Me.cmbTipologiaPolivalente.ForeColor = System.Drawing.Color.Black
		Me.cmbTipologiaPolivalente.FormattingEnabled = True
		Me.cmbTipologiaPolivalente.Name = "cmbTipologiaPolivalente"
		Me.cmbTipologiaPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'lblTipologiaPolivalente
		'
		resources.ApplyResources(Me.lblTipologiaPolivalente, "lblTipologiaPolivalente")
		Me.lblTipologiaPolivalente.Name = "lblTipologiaPolivalente"
		'
		'TipPolivalente
		'
		Me.TipPolivalente.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.TipPolivalente, "TipPolivalente")
		Me.TipPolivalente.Name = "TipPolivalente"
		Me.TipPolivalente.TabStop = False
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'chkPolivalente
		'
		resources.ApplyResources(Me.chkPolivalente, "chkPolivalente")
		'
		'
		'
		Me.chkPolivalente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.chkPolivalente.FocusCuesEnabled = False
		Me.chkPolivalente.Name = "chkPolivalente"
		Me.chkPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		'
		'FlowLayoutPanel1
		'
		resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
		Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton1)
		Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton2)
		Me.FlowLayoutPanel1.Controls.Add(Me.RadioButton3)
		Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
		'
		'ctrIMPIANTO_SI
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.PanelSI)
		Me.Name = "ctrIMPIANTO_SI"
		Me.Panel_Idronico.ResumeLayout(False)
		Me.Panel_Idronico.PerformLayout()
		CType(Me.tipDistribuzioneTab, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tipAnalitico, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel_Aeraulico.ResumeLayout(False)
		Me.Panel_Aeraulico.PerformLayout()
		CType(Me.tipDistribuzione, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tipMistoAriaAcqua, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtAeraulico_TemperaturaImmissioneAria, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tipSI, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tipCodice, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tipRipartizione, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PanelSI.ResumeLayout(False)
		Me.PanelSI.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.Panel_Polivalente.ResumeLayout(False)
		Me.Panel_Polivalente.PerformLayout()
		CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FlowLayoutPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents CheckBox1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioIdronico_Dettagliato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioIdronico_Tabellare As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdronico_ConRicircolo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioIdronicoH_Tabellare_piu_Dettagliato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtAeraulico_TemperaturaImmissioneAria As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioAeraulico_Analitico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioAeraulico_Semplificato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAeraulico_SoddisfaServizioVentilazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAeraulico_MistoAriaAcqua As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoSI As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioButton2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioButton3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblPrioritaRamificazioni As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAttivaSI As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tipSI As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipCodice As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipMistoAriaAcqua As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipDistribuzione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipAnalitico As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipRipartizione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkRipartizione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tipDistribuzioneTab As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblDistribuzioneTab As System.Windows.Forms.Label
    Friend WithEvents PanelSI As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblCodice As System.Windows.Forms.Label
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents Panel_Idronico As Panel
    Private WithEvents Panel_Aeraulico As Panel
    Private WithEvents Panel_Polivalente As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents chkPolivalente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TipPolivalente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblTipologiaPolivalente As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaPolivalente As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
