<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStrutture_Wizard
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStrutture_Wizard))
		Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
		Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.PanelImggAIa = New System.Windows.Forms.Panel()
		Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
		Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
		Me.WizardPageDatiGenerali = New DevComponents.DotNetBar.WizardPage()
		Me.WizardPageCaricamento = New DevComponents.DotNetBar.WizardPage()
		Me.tblCaricamento = New System.Windows.Forms.TableLayoutPanel()
		Me.ProgressOrari = New DevComponents.DotNetBar.Controls.CircularProgress()
		Me.WizardPagePareti = New DevComponents.DotNetBar.WizardPage()
		Me.tblPareti = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloPareti = New System.Windows.Forms.Label()
		Me.lblDescrizionePareti = New System.Windows.Forms.Label()
		Me.WizardPageSoffitti = New DevComponents.DotNetBar.WizardPage()
		Me.tblSoffitti = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloSoffitti = New System.Windows.Forms.Label()
		Me.lblDescrizioneSoffitti = New System.Windows.Forms.Label()
		Me.WizardPagePavimenti = New DevComponents.DotNetBar.WizardPage()
		Me.tblPavimenti = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloPavimenti = New System.Windows.Forms.Label()
		Me.lblDescrizionePavimenti = New System.Windows.Forms.Label()
		Me.WizardPageCoperture = New DevComponents.DotNetBar.WizardPage()
		Me.tblCoperture = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloCoperture = New System.Windows.Forms.Label()
		Me.lblDescrizioneCoperture = New System.Windows.Forms.Label()
		Me.WizardPagePorte = New DevComponents.DotNetBar.WizardPage()
		Me.tblPorte = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloPorte = New System.Windows.Forms.Label()
		Me.lblDescrizionePorte = New System.Windows.Forms.Label()
		Me.WizardPageSerramenti = New DevComponents.DotNetBar.WizardPage()
		Me.tblSerramenti = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloSerramenti = New System.Windows.Forms.Label()
		Me.WizardPageFine = New DevComponents.DotNetBar.WizardPage()
		Me.tblFine = New System.Windows.Forms.TableLayoutPanel()
		Me.lblTitoloFine = New System.Windows.Forms.Label()
		Me.lblDescrizioneFine = New System.Windows.Forms.Label()
		Me.panelStruttureFine = New System.Windows.Forms.Panel()
		Me.lblStruttureFine = New DevComponents.DotNetBar.LabelX()
		Me.tblGenera = New System.Windows.Forms.TableLayoutPanel()
		Me.ProgressGenera = New RensaTra.Controlli.LogicalProgress(Me.components)
		Me.lblGenera = New System.Windows.Forms.Label()
		Me.tblPulsanti.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Wizard1.SuspendLayout()
		Me.WizardPageCaricamento.SuspendLayout()
		Me.tblCaricamento.SuspendLayout()
		Me.WizardPagePareti.SuspendLayout()
		Me.tblPareti.SuspendLayout()
		Me.WizardPageSoffitti.SuspendLayout()
		Me.tblSoffitti.SuspendLayout()
		Me.WizardPagePavimenti.SuspendLayout()
		Me.tblPavimenti.SuspendLayout()
		Me.WizardPageCoperture.SuspendLayout()
		Me.tblCoperture.SuspendLayout()
		Me.WizardPagePorte.SuspendLayout()
		Me.tblPorte.SuspendLayout()
		Me.WizardPageSerramenti.SuspendLayout()
		Me.tblSerramenti.SuspendLayout()
		Me.WizardPageFine.SuspendLayout()
		Me.tblFine.SuspendLayout()
		Me.panelStruttureFine.SuspendLayout()
		Me.tblGenera.SuspendLayout()
		Me.SuspendLayout()
		'
		'tblPulsanti
		'
		Me.tblPulsanti.AutoSize = True
		Me.tblPulsanti.ColumnCount = 4
		Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
		Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
		Me.tblPulsanti.Controls.Add(Me.Panel2, 1, 1)
		Me.tblPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.tblPulsanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.tblPulsanti.Location = New System.Drawing.Point(0, 604)
		Me.tblPulsanti.Name = "tblPulsanti"
		Me.tblPulsanti.RowCount = 2
		Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
		Me.tblPulsanti.Size = New System.Drawing.Size(1035, 61)
		Me.tblPulsanti.TabIndex = 1002
		'
		'btnAvanti
		'
		Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnAvanti.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnAvanti.FocusCuesEnabled = False
		Me.btnAvanti.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
		Me.btnAvanti.HoverImage = My.Resources.Resources.wizAvantiHover
		Me.btnAvanti.Image = My.Resources.Resources.wizAvanti
		Me.btnAvanti.Location = New System.Drawing.Point(866, 3)
		Me.btnAvanti.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.btnAvanti.Name = "btnAvanti"
		Me.btnAvanti.Size = New System.Drawing.Size(135, 58)
		Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
		Me.btnAvanti.TabIndex = 7
		Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Right
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.PanelImggAIa)
		Me.Panel2.Controls.Add(Me.btnIndietro)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel2.Location = New System.Drawing.Point(33, 3)
		Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(481, 58)
		Me.Panel2.TabIndex = 13
		'
		'PanelImggAIa
		'
		Me.PanelImggAIa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me.PanelImggAIa.Dock = System.Windows.Forms.DockStyle.Left
		Me.PanelImggAIa.Location = New System.Drawing.Point(135, 0)
		Me.PanelImggAIa.Name = "PanelImggAIa"
		Me.PanelImggAIa.Padding = New System.Windows.Forms.Padding(60, 0, 0, 0)
		Me.PanelImggAIa.Size = New System.Drawing.Size(53, 58)
		Me.PanelImggAIa.TabIndex = 9
		'
		'btnIndietro
		'
		Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
		Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnIndietro.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnIndietro.FocusCuesEnabled = False
		Me.btnIndietro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
		Me.btnIndietro.HoverImage = My.Resources.Resources.wizIndietroHover
		Me.btnIndietro.Image = My.Resources.Resources.wizIndietro
		Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
		Me.btnIndietro.Name = "btnIndietro"
		Me.btnIndietro.Size = New System.Drawing.Size(135, 58)
		Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
		Me.btnIndietro.TabIndex = 8
		Me.btnIndietro.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
		'
		'Wizard1
		'
		Me.Wizard1.BackButtonText = "< Indietro"
		Me.Wizard1.BackButtonWidth = 86
		Me.Wizard1.BackColor = System.Drawing.Color.White
		Me.Wizard1.CancelButtonText = "Annulla"
		Me.Wizard1.CancelButtonWidth = 86
		Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Wizard1.FinishButtonTabIndex = 3
		Me.Wizard1.FinishButtonText = "Finito"
		Me.Wizard1.FinishButtonWidth = 117
		Me.Wizard1.FooterHeight = 60
		'
		'
		'
		Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
		Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
		Me.Wizard1.FooterStyle.BorderBottomWidth = 1
		Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
		Me.Wizard1.FooterStyle.BorderLeftWidth = 1
		Me.Wizard1.FooterStyle.BorderRightWidth = 1
		Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
		Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
		Me.Wizard1.FooterStyle.BorderTopWidth = 1
		Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
		Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 26.0!)
		Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.Wizard1.HeaderDescriptionIndent = 16
		Me.Wizard1.HeaderHeight = 103
		Me.Wizard1.HeaderImage = CType(resources.GetObject("Wizard1.HeaderImage"), System.Drawing.Image)
		Me.Wizard1.HeaderImageSize = New System.Drawing.Size(56, 63)
		'
		'
		'
		Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
		Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
		Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
		Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
		Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
		Me.Wizard1.HeaderStyle.BorderRightWidth = 1
		Me.Wizard1.HeaderStyle.BorderTopWidth = 1
		Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
		Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
		Me.Wizard1.HelpButtonText = "Aiuto!"
		Me.Wizard1.HelpButtonVisible = False
		Me.Wizard1.HelpButtonWidth = 86
		Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
		Me.Wizard1.Location = New System.Drawing.Point(0, 0)
		Me.Wizard1.Margin = New System.Windows.Forms.Padding(0)
		Me.Wizard1.Name = "Wizard1"
		Me.Wizard1.NextButtonText = "Avanti >"
		Me.Wizard1.NextButtonWidth = 86
		Me.Wizard1.Size = New System.Drawing.Size(1035, 604)
		Me.Wizard1.TabIndex = 1003
		Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageDatiGenerali, Me.WizardPageCaricamento, Me.WizardPagePareti, Me.WizardPageSoffitti, Me.WizardPagePavimenti, Me.WizardPageCoperture, Me.WizardPagePorte, Me.WizardPageSerramenti, Me.WizardPageFine})
		'
		'WizardPageDatiGenerali
		'
		Me.WizardPageDatiGenerali.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageDatiGenerali.AntiAlias = False
		Me.WizardPageDatiGenerali.BackColor = System.Drawing.Color.White
		Me.WizardPageDatiGenerali.InteriorPage = False
		Me.WizardPageDatiGenerali.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageDatiGenerali.Margin = New System.Windows.Forms.Padding(4)
		Me.WizardPageDatiGenerali.Name = "WizardPageDatiGenerali"
		Me.WizardPageDatiGenerali.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageDatiGenerali.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageDatiGenerali.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageDatiGenerali.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageDatiGenerali.TabIndex = 7
		'
		'WizardPageCaricamento
		'
		Me.WizardPageCaricamento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageCaricamento.AntiAlias = False
		Me.WizardPageCaricamento.BackColor = System.Drawing.Color.White
		Me.WizardPageCaricamento.Controls.Add(Me.tblCaricamento)
		Me.WizardPageCaricamento.InteriorPage = False
		Me.WizardPageCaricamento.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageCaricamento.Name = "WizardPageCaricamento"
		Me.WizardPageCaricamento.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageCaricamento.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageCaricamento.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageCaricamento.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageCaricamento.TabIndex = 8
		'
		'tblCaricamento
		'
		Me.tblCaricamento.ColumnCount = 3
		Me.tblCaricamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblCaricamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.tblCaricamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblCaricamento.Controls.Add(Me.ProgressOrari, 1, 1)
		Me.tblCaricamento.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblCaricamento.Location = New System.Drawing.Point(0, 0)
		Me.tblCaricamento.Name = "tblCaricamento"
		Me.tblCaricamento.RowCount = 3
		Me.tblCaricamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
		Me.tblCaricamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblCaricamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
		Me.tblCaricamento.Size = New System.Drawing.Size(1035, 544)
		Me.tblCaricamento.TabIndex = 5
		'
		'ProgressOrari
		'
		Me.ProgressOrari.BackColor = System.Drawing.Color.White
		'
		'
		'
		Me.ProgressOrari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.ProgressOrari.Location = New System.Drawing.Point(417, 138)
		Me.ProgressOrari.Name = "ProgressOrari"
		Me.ProgressOrari.Size = New System.Drawing.Size(200, 200)
		Me.ProgressOrari.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.ProgressOrari.TabIndex = 0
		Me.ProgressOrari.UseWaitCursor = True
		Me.ProgressOrari.Value = 100
		'
		'WizardPagePareti
		'
		Me.WizardPagePareti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPagePareti.BackColor = System.Drawing.Color.White
		Me.WizardPagePareti.Controls.Add(Me.tblPareti)
		Me.WizardPagePareti.InteriorPage = False
		Me.WizardPagePareti.Location = New System.Drawing.Point(0, 0)
		Me.WizardPagePareti.Name = "WizardPagePareti"
		Me.WizardPagePareti.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPagePareti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePareti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePareti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPagePareti.TabIndex = 9
		'
		'tblPareti
		'
		Me.tblPareti.ColumnCount = 3
		Me.tblPareti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPareti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPareti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPareti.Controls.Add(Me.lblTitoloPareti, 0, 0)
		Me.tblPareti.Controls.Add(Me.lblDescrizionePareti, 1, 2)
		Me.tblPareti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblPareti.Location = New System.Drawing.Point(0, 0)
		Me.tblPareti.Name = "tblPareti"
		Me.tblPareti.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblPareti.RowCount = 5
		Me.tblPareti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPareti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPareti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPareti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPareti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPareti.Size = New System.Drawing.Size(1035, 544)
		Me.tblPareti.TabIndex = 1
		'
		'lblTitoloPareti
		'
		Me.lblTitoloPareti.AutoSize = True
		Me.tblPareti.SetColumnSpan(Me.lblTitoloPareti, 3)
		Me.lblTitoloPareti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloPareti.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloPareti.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloPareti.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloPareti.Name = "lblTitoloPareti"
		Me.lblTitoloPareti.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloPareti.TabIndex = 1
		Me.lblTitoloPareti.Text = "PARETI"
		Me.lblTitoloPareti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizionePareti
		'
		Me.lblDescrizionePareti.AutoSize = True
		Me.lblDescrizionePareti.Location = New System.Drawing.Point(53, 58)
		Me.lblDescrizionePareti.Margin = New System.Windows.Forms.Padding(3)
		Me.lblDescrizionePareti.Name = "lblDescrizionePareti"
		Me.lblDescrizionePareti.Size = New System.Drawing.Size(893, 38)
		Me.lblDescrizionePareti.TabIndex = 2
		Me.lblDescrizionePareti.Text = "Per il tipo di edificio che hai indicato queste sono le strutture edilizie più di" & _
    "ffuse. Seleziona dall’elenco la struttura da utilizzare e indica il verso e lo sp" & _
    "essore da assegnare."
		'
		'WizardPageSoffitti
		'
		Me.WizardPageSoffitti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageSoffitti.BackColor = System.Drawing.Color.White
		Me.WizardPageSoffitti.Controls.Add(Me.tblSoffitti)
		Me.WizardPageSoffitti.InteriorPage = False
		Me.WizardPageSoffitti.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageSoffitti.Name = "WizardPageSoffitti"
		Me.WizardPageSoffitti.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageSoffitti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageSoffitti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageSoffitti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageSoffitti.TabIndex = 10
		'
		'tblSoffitti
		'
		Me.tblSoffitti.ColumnCount = 3
		Me.tblSoffitti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblSoffitti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblSoffitti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblSoffitti.Controls.Add(Me.lblTitoloSoffitti, 0, 0)
		Me.tblSoffitti.Controls.Add(Me.lblDescrizioneSoffitti, 1, 2)
		Me.tblSoffitti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblSoffitti.Location = New System.Drawing.Point(0, 0)
		Me.tblSoffitti.Name = "tblSoffitti"
		Me.tblSoffitti.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblSoffitti.RowCount = 5
		Me.tblSoffitti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblSoffitti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblSoffitti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblSoffitti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblSoffitti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblSoffitti.Size = New System.Drawing.Size(1035, 544)
		Me.tblSoffitti.TabIndex = 2
		'
		'lblTitoloSoffitti
		'
		Me.lblTitoloSoffitti.AutoSize = True
		Me.tblSoffitti.SetColumnSpan(Me.lblTitoloSoffitti, 3)
		Me.lblTitoloSoffitti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloSoffitti.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloSoffitti.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloSoffitti.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloSoffitti.Name = "lblTitoloSoffitti"
		Me.lblTitoloSoffitti.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloSoffitti.TabIndex = 1
		Me.lblTitoloSoffitti.Text = "SOFFITTI"
		Me.lblTitoloSoffitti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizioneSoffitti
		'
		Me.lblDescrizioneSoffitti.AutoSize = True
		Me.lblDescrizioneSoffitti.Location = New System.Drawing.Point(53, 58)
		Me.lblDescrizioneSoffitti.Margin = New System.Windows.Forms.Padding(3)
		Me.lblDescrizioneSoffitti.Name = "lblDescrizioneSoffitti"
		Me.lblDescrizioneSoffitti.Size = New System.Drawing.Size(893, 38)
		Me.lblDescrizioneSoffitti.TabIndex = 3
		Me.lblDescrizioneSoffitti.Text = "Per il tipo di edificio che hai indicato queste sono le strutture edilizie più di" & _
    "ffuse. Seleziona dall’elenco la struttura da utilizzare e indica il verso e lo sp" & _
    "essore da assegnare."
		'
		'WizardPagePavimenti
		'
		Me.WizardPagePavimenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPagePavimenti.BackColor = System.Drawing.Color.White
		Me.WizardPagePavimenti.Controls.Add(Me.tblPavimenti)
		Me.WizardPagePavimenti.InteriorPage = False
		Me.WizardPagePavimenti.Location = New System.Drawing.Point(0, 0)
		Me.WizardPagePavimenti.Name = "WizardPagePavimenti"
		Me.WizardPagePavimenti.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPagePavimenti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePavimenti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePavimenti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPagePavimenti.TabIndex = 11
		'
		'tblPavimenti
		'
		Me.tblPavimenti.ColumnCount = 3
		Me.tblPavimenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPavimenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPavimenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPavimenti.Controls.Add(Me.lblTitoloPavimenti, 0, 0)
		Me.tblPavimenti.Controls.Add(Me.lblDescrizionePavimenti, 1, 2)
		Me.tblPavimenti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblPavimenti.Location = New System.Drawing.Point(0, 0)
		Me.tblPavimenti.Name = "tblPavimenti"
		Me.tblPavimenti.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblPavimenti.RowCount = 5
		Me.tblPavimenti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPavimenti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPavimenti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPavimenti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPavimenti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPavimenti.Size = New System.Drawing.Size(1035, 544)
		Me.tblPavimenti.TabIndex = 2
		'
		'lblTitoloPavimenti
		'
		Me.lblTitoloPavimenti.AutoSize = True
		Me.tblPavimenti.SetColumnSpan(Me.lblTitoloPavimenti, 3)
		Me.lblTitoloPavimenti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloPavimenti.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloPavimenti.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloPavimenti.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloPavimenti.Name = "lblTitoloPavimenti"
		Me.lblTitoloPavimenti.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloPavimenti.TabIndex = 1
		Me.lblTitoloPavimenti.Text = "PAVIMENTI"
		Me.lblTitoloPavimenti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizionePavimenti
		'
		Me.lblDescrizionePavimenti.AutoSize = True
		Me.lblDescrizionePavimenti.Location = New System.Drawing.Point(53, 58)
		Me.lblDescrizionePavimenti.Margin = New System.Windows.Forms.Padding(3)
		Me.lblDescrizionePavimenti.Name = "lblDescrizionePavimenti"
		Me.lblDescrizionePavimenti.Size = New System.Drawing.Size(893, 38)
		Me.lblDescrizionePavimenti.TabIndex = 3
		Me.lblDescrizionePavimenti.Text = "Per il tipo di edificio che hai indicato queste sono le strutture edilizie più di" & _
    "ffuse. Seleziona dall’elenco la struttura da utilizzare e indica il verso e lo sp" & _
    "essore da assegnare."
		'
		'WizardPageCoperture
		'
		Me.WizardPageCoperture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageCoperture.BackColor = System.Drawing.Color.White
		Me.WizardPageCoperture.Controls.Add(Me.tblCoperture)
		Me.WizardPageCoperture.InteriorPage = False
		Me.WizardPageCoperture.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageCoperture.Name = "WizardPageCoperture"
		Me.WizardPageCoperture.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageCoperture.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageCoperture.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageCoperture.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageCoperture.TabIndex = 12
		'
		'tblCoperture
		'
		Me.tblCoperture.ColumnCount = 3
		Me.tblCoperture.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblCoperture.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblCoperture.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblCoperture.Controls.Add(Me.lblTitoloCoperture, 0, 0)
		Me.tblCoperture.Controls.Add(Me.lblDescrizioneCoperture, 1, 2)
		Me.tblCoperture.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblCoperture.Location = New System.Drawing.Point(0, 0)
		Me.tblCoperture.Name = "tblCoperture"
		Me.tblCoperture.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblCoperture.RowCount = 5
		Me.tblCoperture.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblCoperture.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblCoperture.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblCoperture.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblCoperture.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblCoperture.Size = New System.Drawing.Size(1035, 544)
		Me.tblCoperture.TabIndex = 2
		'
		'lblTitoloCoperture
		'
		Me.lblTitoloCoperture.AutoSize = True
		Me.tblCoperture.SetColumnSpan(Me.lblTitoloCoperture, 3)
		Me.lblTitoloCoperture.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloCoperture.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloCoperture.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloCoperture.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloCoperture.Name = "lblTitoloCoperture"
		Me.lblTitoloCoperture.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloCoperture.TabIndex = 1
		Me.lblTitoloCoperture.Text = "COPERTURE"
		Me.lblTitoloCoperture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizioneCoperture
		'
		Me.lblDescrizioneCoperture.AutoSize = True
		Me.lblDescrizioneCoperture.Location = New System.Drawing.Point(53, 58)
		Me.lblDescrizioneCoperture.Margin = New System.Windows.Forms.Padding(3)
		Me.lblDescrizioneCoperture.Name = "lblDescrizioneCoperture"
		Me.lblDescrizioneCoperture.Size = New System.Drawing.Size(893, 38)
		Me.lblDescrizioneCoperture.TabIndex = 3
		Me.lblDescrizioneCoperture.Text = "Per il tipo di edificio che hai indicato queste sono le strutture edilizie più di" & _
    "ffuse. Seleziona dall’elenco la struttura da utilizzare e indica il verso e lo sp" & _
    "essore da assegnare."
		'
		'WizardPagePorte
		'
		Me.WizardPagePorte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPagePorte.BackColor = System.Drawing.Color.White
		Me.WizardPagePorte.Controls.Add(Me.tblPorte)
		Me.WizardPagePorte.InteriorPage = False
		Me.WizardPagePorte.Location = New System.Drawing.Point(0, 0)
		Me.WizardPagePorte.Name = "WizardPagePorte"
		Me.WizardPagePorte.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPagePorte.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePorte.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPagePorte.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPagePorte.TabIndex = 13
		'
		'tblPorte
		'
		Me.tblPorte.ColumnCount = 3
		Me.tblPorte.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPorte.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPorte.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblPorte.Controls.Add(Me.lblTitoloPorte, 0, 0)
		Me.tblPorte.Controls.Add(Me.lblDescrizionePorte, 1, 2)
		Me.tblPorte.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblPorte.Location = New System.Drawing.Point(0, 0)
		Me.tblPorte.Name = "tblPorte"
		Me.tblPorte.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblPorte.RowCount = 5
		Me.tblPorte.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPorte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPorte.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblPorte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
		Me.tblPorte.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblPorte.Size = New System.Drawing.Size(1035, 544)
		Me.tblPorte.TabIndex = 2
		'
		'lblTitoloPorte
		'
		Me.lblTitoloPorte.AutoSize = True
		Me.tblPorte.SetColumnSpan(Me.lblTitoloPorte, 3)
		Me.lblTitoloPorte.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloPorte.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloPorte.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloPorte.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloPorte.Name = "lblTitoloPorte"
		Me.lblTitoloPorte.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloPorte.TabIndex = 1
		Me.lblTitoloPorte.Text = "PORTE"
		Me.lblTitoloPorte.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizionePorte
		'
		Me.lblDescrizionePorte.AutoSize = True
		Me.lblDescrizionePorte.Location = New System.Drawing.Point(53, 58)
		Me.lblDescrizionePorte.Margin = New System.Windows.Forms.Padding(3)
		Me.lblDescrizionePorte.Name = "lblDescrizionePorte"
		Me.lblDescrizionePorte.Size = New System.Drawing.Size(893, 38)
		Me.lblDescrizionePorte.TabIndex = 3
		Me.lblDescrizionePorte.Text = "Per il tipo di edificio che hai indicato queste sono le strutture edilizie più di" & _
    "ffuse. Seleziona dall’elenco la struttura da utilizzare e indica il verso e lo sp" & _
    "essore da assegnare."
		'
		'WizardPageSerramenti
		'
		Me.WizardPageSerramenti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageSerramenti.BackColor = System.Drawing.Color.White
		Me.WizardPageSerramenti.Controls.Add(Me.tblSerramenti)
		Me.WizardPageSerramenti.InteriorPage = False
		Me.WizardPageSerramenti.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageSerramenti.Name = "WizardPageSerramenti"
		Me.WizardPageSerramenti.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageSerramenti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageSerramenti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageSerramenti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageSerramenti.TabIndex = 14
		'
		'tblSerramenti
		'
		Me.tblSerramenti.ColumnCount = 3
		Me.tblSerramenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblSerramenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblSerramenti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblSerramenti.Controls.Add(Me.lblTitoloSerramenti, 0, 0)
		Me.tblSerramenti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblSerramenti.Location = New System.Drawing.Point(0, 0)
		Me.tblSerramenti.Name = "tblSerramenti"
		Me.tblSerramenti.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblSerramenti.RowCount = 3
		Me.tblSerramenti.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblSerramenti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tblSerramenti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblSerramenti.Size = New System.Drawing.Size(1035, 544)
		Me.tblSerramenti.TabIndex = 3
		'
		'lblTitoloSerramenti
		'
		Me.lblTitoloSerramenti.AutoSize = True
		Me.tblSerramenti.SetColumnSpan(Me.lblTitoloSerramenti, 3)
		Me.lblTitoloSerramenti.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloSerramenti.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloSerramenti.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloSerramenti.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloSerramenti.Name = "lblTitoloSerramenti"
		Me.lblTitoloSerramenti.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloSerramenti.TabIndex = 1
		Me.lblTitoloSerramenti.Text = "SERRAMENTI"
		Me.lblTitoloSerramenti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'WizardPageFine
		'
		Me.WizardPageFine.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.WizardPageFine.BackColor = System.Drawing.Color.White
		Me.WizardPageFine.Controls.Add(Me.tblFine)
		Me.WizardPageFine.InteriorPage = False
		Me.WizardPageFine.Location = New System.Drawing.Point(0, 0)
		Me.WizardPageFine.Name = "WizardPageFine"
		Me.WizardPageFine.Size = New System.Drawing.Size(1035, 544)
		'
		'
		'
		Me.WizardPageFine.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageFine.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'
		'
		Me.WizardPageFine.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.WizardPageFine.TabIndex = 15
		'
		'tblFine
		'
		Me.tblFine.ColumnCount = 2
		Me.tblFine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
		Me.tblFine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblFine.Controls.Add(Me.lblTitoloFine, 0, 0)
		Me.tblFine.Controls.Add(Me.lblDescrizioneFine, 1, 2)
		Me.tblFine.Controls.Add(Me.panelStruttureFine, 1, 4)
		Me.tblFine.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblFine.Location = New System.Drawing.Point(0, 0)
		Me.tblFine.Name = "tblFine"
		Me.tblFine.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
		Me.tblFine.RowCount = 5
		Me.tblFine.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblFine.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tblFine.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblFine.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tblFine.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblFine.Size = New System.Drawing.Size(1035, 544)
		Me.tblFine.TabIndex = 0
		'
		'lblTitoloFine
		'
		Me.lblTitoloFine.AutoSize = True
		Me.tblFine.SetColumnSpan(Me.lblTitoloFine, 2)
		Me.lblTitoloFine.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblTitoloFine.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.lblTitoloFine.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblTitoloFine.Location = New System.Drawing.Point(3, 13)
		Me.lblTitoloFine.Name = "lblTitoloFine"
		Me.lblTitoloFine.Size = New System.Drawing.Size(1029, 32)
		Me.lblTitoloFine.TabIndex = 1
		Me.lblTitoloFine.Text = "TERMINE DELLA PROCEDURA GUIDATA"
		Me.lblTitoloFine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblDescrizioneFine
		'
		Me.lblDescrizioneFine.AutoSize = True
		Me.lblDescrizioneFine.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.lblDescrizioneFine.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblDescrizioneFine.Location = New System.Drawing.Point(54, 65)
		Me.lblDescrizioneFine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDescrizioneFine.Name = "lblDescrizioneFine"
		Me.lblDescrizioneFine.Size = New System.Drawing.Size(683, 63)
		Me.lblDescrizioneFine.TabIndex = 2
		Me.lblDescrizioneFine.Text = resources.GetString("lblDescrizioneFine.Text")
		'
		'panelStruttureFine
		'
		Me.panelStruttureFine.AutoScroll = True
		Me.panelStruttureFine.Controls.Add(Me.lblStruttureFine)
		Me.panelStruttureFine.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panelStruttureFine.Location = New System.Drawing.Point(50, 148)
		Me.panelStruttureFine.Margin = New System.Windows.Forms.Padding(0)
		Me.panelStruttureFine.Name = "panelStruttureFine"
		Me.panelStruttureFine.Size = New System.Drawing.Size(985, 396)
		Me.panelStruttureFine.TabIndex = 4
		'
		'lblStruttureFine
		'
		Me.lblStruttureFine.AutoSize = True
		'
		'
		'
		Me.lblStruttureFine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblStruttureFine.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblStruttureFine.Location = New System.Drawing.Point(0, 0)
		Me.lblStruttureFine.Name = "lblStruttureFine"
		Me.lblStruttureFine.Size = New System.Drawing.Size(49, 20)
		Me.lblStruttureFine.TabIndex = 3
		Me.lblStruttureFine.Text = "LabelX1"
		'
		'tblGenera
		'
		Me.tblGenera.ColumnCount = 3
		Me.tblGenera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblGenera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.tblGenera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tblGenera.Controls.Add(Me.ProgressGenera, 1, 2)
		Me.tblGenera.Controls.Add(Me.lblGenera, 1, 0)
		Me.tblGenera.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tblGenera.Location = New System.Drawing.Point(0, 0)
		Me.tblGenera.Name = "tblGenera"
		Me.tblGenera.RowCount = 4
		Me.tblGenera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
		Me.tblGenera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tblGenera.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tblGenera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
		Me.tblGenera.Size = New System.Drawing.Size(1035, 665)
		Me.tblGenera.TabIndex = 1004
		'
		'ProgressGenera
		'
		Me.ProgressGenera.BackColor = System.Drawing.Color.White
		'
		'
		'
		Me.ProgressGenera.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.ProgressGenera.ChunkColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(200, Byte), Integer))
		Me.ProgressGenera.ChunkColor2 = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(200, Byte), Integer))
		Me.ProgressGenera.Dock = System.Windows.Forms.DockStyle.Top
		Me.ProgressGenera.Font = New System.Drawing.Font("Segoe UI", 14.0!)
		Me.ProgressGenera.LimiteTimer = CType(0UL, UInt64)
		Me.ProgressGenera.Location = New System.Drawing.Point(93, 266)
		Me.ProgressGenera.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.Testo
		Me.ProgressGenera.Name = "ProgressGenera"
		Me.ProgressGenera.Size = New System.Drawing.Size(848, 30)
		Me.ProgressGenera.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.ProgressGenera.TabIndex = 0
		Me.ProgressGenera.Text = "Strutture..."
		Me.ProgressGenera.TextVisible = True
		Me.ProgressGenera.UseWaitCursor = True
		Me.ProgressGenera.Value = 50
		'
		'lblGenera
		'
		Me.lblGenera.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.lblGenera.AutoSize = True
		Me.lblGenera.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.lblGenera.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblGenera.Location = New System.Drawing.Point(352, 222)
		Me.lblGenera.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblGenera.Name = "lblGenera"
		Me.lblGenera.Size = New System.Drawing.Size(329, 21)
		Me.lblGenera.TabIndex = 3
		Me.lblGenera.Text = "Creazione delle strutture selezionate in corso..."
		'
		'ctrStrutture_Wizard
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.Wizard1)
		Me.Controls.Add(Me.tblPulsanti)
		Me.Controls.Add(Me.tblGenera)
		Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.Margin = New System.Windows.Forms.Padding(0)
		Me.Name = "ctrStrutture_Wizard"
		Me.Size = New System.Drawing.Size(1035, 665)
		Me.tblPulsanti.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Wizard1.ResumeLayout(False)
		Me.WizardPageCaricamento.ResumeLayout(False)
		Me.tblCaricamento.ResumeLayout(False)
		Me.WizardPagePareti.ResumeLayout(False)
		Me.tblPareti.ResumeLayout(False)
		Me.tblPareti.PerformLayout()
		Me.WizardPageSoffitti.ResumeLayout(False)
		Me.tblSoffitti.ResumeLayout(False)
		Me.tblSoffitti.PerformLayout()
		Me.WizardPagePavimenti.ResumeLayout(False)
		Me.tblPavimenti.ResumeLayout(False)
		Me.tblPavimenti.PerformLayout()
		Me.WizardPageCoperture.ResumeLayout(False)
		Me.tblCoperture.ResumeLayout(False)
		Me.tblCoperture.PerformLayout()
		Me.WizardPagePorte.ResumeLayout(False)
		Me.tblPorte.ResumeLayout(False)
		Me.tblPorte.PerformLayout()
		Me.WizardPageSerramenti.ResumeLayout(False)
		Me.tblSerramenti.ResumeLayout(False)
		Me.tblSerramenti.PerformLayout()
		Me.WizardPageFine.ResumeLayout(False)
		Me.tblFine.ResumeLayout(False)
		Me.tblFine.PerformLayout()
		Me.panelStruttureFine.ResumeLayout(False)
		Me.panelStruttureFine.PerformLayout()
		Me.tblGenera.ResumeLayout(False)
		Me.tblGenera.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As Panel
    Private WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageDatiGenerali As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageCaricamento As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPagePareti As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageSoffitti As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPagePavimenti As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageCoperture As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPagePorte As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageSerramenti As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageFine As DevComponents.DotNetBar.WizardPage
    Private WithEvents tblCaricamento As TableLayoutPanel
    Private WithEvents ProgressOrari As DevComponents.DotNetBar.Controls.CircularProgress
    Friend WithEvents tblFine As TableLayoutPanel
    Friend WithEvents lblTitoloFine As Label
    Friend WithEvents lblDescrizioneFine As Label
    Friend WithEvents tblPareti As TableLayoutPanel
    Friend WithEvents lblTitoloPareti As Label
    Friend WithEvents tblSoffitti As TableLayoutPanel
    Friend WithEvents lblTitoloSoffitti As Label
    Friend WithEvents tblPavimenti As TableLayoutPanel
    Friend WithEvents lblTitoloPavimenti As Label
    Friend WithEvents tblCoperture As TableLayoutPanel
    Friend WithEvents lblTitoloCoperture As Label
    Friend WithEvents tblPorte As TableLayoutPanel
    Friend WithEvents lblTitoloPorte As Label
    Friend WithEvents tblSerramenti As TableLayoutPanel
    Friend WithEvents lblTitoloSerramenti As Label
    Friend WithEvents lblStruttureFine As DevComponents.DotNetBar.LabelX
    Private WithEvents tblGenera As TableLayoutPanel
    Private WithEvents ProgressGenera As RensaTra.Controlli.LogicalProgress
    Friend WithEvents lblGenera As Label
    Friend WithEvents panelStruttureFine As Panel
    Friend WithEvents PanelImggAIa As Panel
    Friend WithEvents lblDescrizionePareti As Label
    Friend WithEvents lblDescrizioneSoffitti As Label
    Friend WithEvents lblDescrizionePavimenti As Label
    Friend WithEvents lblDescrizioneCoperture As Label
    Friend WithEvents lblDescrizionePorte As Label
End Class
