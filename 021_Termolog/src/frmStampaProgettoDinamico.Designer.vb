Partial Class frmStampaProgettoDinamico
    Inherits RensaTra.LogicalForm
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampaProgettoDinamico))
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.pagInfoGenerali = New DevComponents.DotNetBar.WizardPage()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.btnElimina_copertina = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuova_copertina = New DevComponents.DotNetBar.ButtonX()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelImgEdificio = New System.Windows.Forms.Panel()
        Me.pctCopertina = New System.Windows.Forms.PictureBox()
        Me.lblDescrizioneContesto = New System.Windows.Forms.Label()
        Me.txtDescrizioneContesto = New RensaTra.Controlli.LogicalTextBox()
        Me.ButRedattore = New DevComponents.DotNetBar.ButtonX()
        Me.ButCommittente = New DevComponents.DotNetBar.ButtonX()
        Me.lblDescrizioneDiagnosi = New System.Windows.Forms.Label()
        Me.txtDescrizioneDiagnosi = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRedattore = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCommittente = New RensaTra.Controlli.LogicalTextBox()
        Me.lblRedattore = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblCommittente = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.pagLocalizzazione = New DevComponents.DotNetBar.WizardPage()
        Me.PanelLocalizzazione = New System.Windows.Forms.Panel()
        Me.LabelPctLocalizzazione = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBoxLocalizzazione = New System.Windows.Forms.PictureBox()
        Me.txtDidascaliaLocalizzazione = New RensaTra.Controlli.LogicalTextBox()
        Me.llRimuoviLocalizzazione = New System.Windows.Forms.LinkLabel()
        Me.llAggiungiLocalizzazione = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListBoxLocalizzazione = New System.Windows.Forms.ListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLocalizzazioneContestoUrb = New RensaTra.Controlli.LogicalTextBox()
        Me.pagInvolucro = New DevComponents.DotNetBar.WizardPage()
        Me.PanelInvolucro = New System.Windows.Forms.Panel()
        Me.llCaricaScatti3D = New System.Windows.Forms.LinkLabel()
        Me.LabelPctRilievoEdificio = New System.Windows.Forms.Label()
        Me.llRimuoviRilievoEdificio = New System.Windows.Forms.LinkLabel()
        Me.llAggiungiRilievoEdificio = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ListBoxRilievoEdificio = New System.Windows.Forms.ListBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBoxRilievoEdificio = New System.Windows.Forms.PictureBox()
        Me.txtDidascaliaRilievoEdificio = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescrizioneInvolucro = New RensaTra.Controlli.LogicalTextBox()
        Me.pageImpianto = New DevComponents.DotNetBar.WizardPage()
        Me.PanelImpianto = New System.Windows.Forms.Panel()
        Me.LabelPctRilievoImpianto = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBoxRilievoImpianto = New System.Windows.Forms.PictureBox()
        Me.txtDidascaliaRilievoImpianto = New RensaTra.Controlli.LogicalTextBox()
        Me.llRimuoviRilievoImpianto = New System.Windows.Forms.LinkLabel()
        Me.llAggiungiRilievoImpianto = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListBoxRilievoImpianto = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescrizioneImpianto = New RensaTra.Controlli.LogicalTextBox()
        Me.pagStampa = New DevComponents.DotNetBar.WizardPage()
        Me.PanelStampa = New System.Windows.Forms.Panel()
        Me.butStile = New DevComponents.DotNetBar.ButtonX()
        Me.chkSalvaImmagini = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCopertina = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo1 = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo2 = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo3 = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo4 = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo5 = New System.Windows.Forms.CheckBox()
        Me.chkCapitolo6 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.ListBoxAllegatiAggiuntivi = New System.Windows.Forms.ListBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.chkAllDettIsolam = New System.Windows.Forms.CheckBox()
        Me.chkAllDettIsolamDistr = New System.Windows.Forms.CheckBox()
        Me.chkAllStruttureOpache = New System.Windows.Forms.CheckBox()
        Me.chkAllSerramenti = New System.Windows.Forms.CheckBox()
        Me.chkAllVetri = New System.Windows.Forms.CheckBox()
        Me.chkAllStruttVersoTerr = New System.Windows.Forms.CheckBox()
        Me.chkAllPontiTermici = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ExpandablePanelDocumenti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Wizard1.SuspendLayout()
        Me.pagInfoGenerali.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelImgEdificio.SuspendLayout()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagLocalizzazione.SuspendLayout()
        Me.PanelLocalizzazione.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBoxLocalizzazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagInvolucro.SuspendLayout()
        Me.PanelInvolucro.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBoxRilievoEdificio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageImpianto.SuspendLayout()
        Me.PanelImpianto.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxRilievoImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagStampa.SuspendLayout()
        Me.PanelStampa.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanelDocumenti.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.AllowExternalDrop = False
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.DragDropNodeCopyEnabled = False
        Me.AdvTree1.GridLinesColor = System.Drawing.Color.Transparent
        Me.AdvTree1.HScrollBarVisible = False
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.BackColor = System.Drawing.Color.White
        Me.Wizard1.CancelButtonWidth = 90
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Window
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftColor = System.Drawing.Color.White
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.FinishAndNext
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 70
        Me.Wizard1.HeaderImageVisible = False
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonCausesValidation = False
        Me.Wizard1.NextButtonTabStop = False
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.pagInfoGenerali, Me.pagLocalizzazione, Me.pagInvolucro, Me.pageImpianto, Me.pagStampa})
        '
        'pagInfoGenerali
        '
        resources.ApplyResources(Me.pagInfoGenerali, "pagInfoGenerali")
        Me.pagInfoGenerali.AntiAlias = False
        Me.pagInfoGenerali.Controls.Add(Me.PanelDatiGenerali)
        Me.pagInfoGenerali.Name = "pagInfoGenerali"
        Me.pagInfoGenerali.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagInfoGenerali.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagInfoGenerali.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelDatiGenerali
        '
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.btnElimina_copertina)
        Me.PanelDatiGenerali.Controls.Add(Me.btnNuova_copertina)
        Me.PanelDatiGenerali.Controls.Add(Me.Label12)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelImgEdificio)
        Me.PanelDatiGenerali.Controls.Add(Me.lblDescrizioneContesto)
        Me.PanelDatiGenerali.Controls.Add(Me.txtDescrizioneContesto)
        Me.PanelDatiGenerali.Controls.Add(Me.ButRedattore)
        Me.PanelDatiGenerali.Controls.Add(Me.ButCommittente)
        Me.PanelDatiGenerali.Controls.Add(Me.lblDescrizioneDiagnosi)
        Me.PanelDatiGenerali.Controls.Add(Me.txtDescrizioneDiagnosi)
        Me.PanelDatiGenerali.Controls.Add(Me.txtRedattore)
        Me.PanelDatiGenerali.Controls.Add(Me.txtCommittente)
        Me.PanelDatiGenerali.Controls.Add(Me.lblRedattore)
        Me.PanelDatiGenerali.Controls.Add(Me.lblCommittente)
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'btnElimina_copertina
        '
        Me.btnElimina_copertina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina_copertina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnElimina_copertina, "btnElimina_copertina")
        Me.btnElimina_copertina.Name = "btnElimina_copertina"
        Me.btnElimina_copertina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnNuova_copertina
        '
        Me.btnNuova_copertina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuova_copertina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnNuova_copertina, "btnNuova_copertina")
        Me.btnNuova_copertina.Name = "btnNuova_copertina"
        Me.btnNuova_copertina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'PanelImgEdificio
        '
        Me.PanelImgEdificio.AllowDrop = True
        resources.ApplyResources(Me.PanelImgEdificio, "PanelImgEdificio")
        Me.PanelImgEdificio.Controls.Add(Me.pctCopertina)
        Me.PanelImgEdificio.Name = "PanelImgEdificio"
        '
        'pctCopertina
        '
        Me.pctCopertina.BackColor = System.Drawing.Color.White
        Me.pctCopertina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctCopertina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctCopertina, "pctCopertina")
        Me.pctCopertina.Name = "pctCopertina"
        Me.pctCopertina.TabStop = False
        '
        'lblDescrizioneContesto
        '
        resources.ApplyResources(Me.lblDescrizioneContesto, "lblDescrizioneContesto")
        Me.lblDescrizioneContesto.Name = "lblDescrizioneContesto"
        '
        'txtDescrizioneContesto
        '
        Me.txtDescrizioneContesto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDescrizioneContesto, "txtDescrizioneContesto")
        Me.txtDescrizioneContesto.Name = "txtDescrizioneContesto"
        Me.txtDescrizioneContesto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDescrizioneContesto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDescrizioneContesto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDescrizioneContesto.ValoreMaxValidazione = 0.0R
        Me.txtDescrizioneContesto.ValoreMinValidazione = 0.0R
        '
        'ButRedattore
        '
        Me.ButRedattore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButRedattore.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButRedattore.Image = CType(resources.GetObject("ButRedattore.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButRedattore, "ButRedattore")
        Me.ButRedattore.Name = "ButRedattore"
        Me.ButRedattore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButRedattore.Tag = "1"
        '
        'ButCommittente
        '
        Me.ButCommittente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButCommittente.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButCommittente.Image = CType(resources.GetObject("ButCommittente.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButCommittente, "ButCommittente")
        Me.ButCommittente.Name = "ButCommittente"
        Me.ButCommittente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButCommittente.Tag = "0"
        '
        'lblDescrizioneDiagnosi
        '
        resources.ApplyResources(Me.lblDescrizioneDiagnosi, "lblDescrizioneDiagnosi")
        Me.lblDescrizioneDiagnosi.Name = "lblDescrizioneDiagnosi"
        '
        'txtDescrizioneDiagnosi
        '
        Me.txtDescrizioneDiagnosi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDescrizioneDiagnosi, "txtDescrizioneDiagnosi")
        Me.txtDescrizioneDiagnosi.Name = "txtDescrizioneDiagnosi"
        Me.txtDescrizioneDiagnosi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDescrizioneDiagnosi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDescrizioneDiagnosi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDescrizioneDiagnosi.ValoreMaxValidazione = 0.0R
        Me.txtDescrizioneDiagnosi.ValoreMinValidazione = 0.0R
        '
        'txtRedattore
        '
        Me.txtRedattore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRedattore, "txtRedattore")
        Me.txtRedattore.Name = "txtRedattore"
        Me.txtRedattore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtRedattore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtRedattore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtRedattore.ValoreMaxValidazione = 0.0R
        Me.txtRedattore.ValoreMinValidazione = 0.0R
        '
        'txtCommittente
        '
        Me.txtCommittente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCommittente, "txtCommittente")
        Me.txtCommittente.Name = "txtCommittente"
        Me.txtCommittente.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtCommittente.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCommittente.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtCommittente.ValoreMaxValidazione = 0.0R
        Me.txtCommittente.ValoreMinValidazione = 0.0R
        '
        'lblRedattore
        '
        resources.ApplyResources(Me.lblRedattore, "lblRedattore")
        Me.lblRedattore.Name = "lblRedattore"
        '
        'lblCommittente
        '
        resources.ApplyResources(Me.lblCommittente, "lblCommittente")
        Me.lblCommittente.Name = "lblCommittente"
        '
        'pagLocalizzazione
        '
        resources.ApplyResources(Me.pagLocalizzazione, "pagLocalizzazione")
        Me.pagLocalizzazione.AntiAlias = False
        Me.pagLocalizzazione.Controls.Add(Me.PanelLocalizzazione)
        Me.pagLocalizzazione.Name = "pagLocalizzazione"
        Me.pagLocalizzazione.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagLocalizzazione.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagLocalizzazione.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelLocalizzazione
        '
        Me.PanelLocalizzazione.BackColor = System.Drawing.Color.White
        Me.PanelLocalizzazione.Controls.Add(Me.LabelPctLocalizzazione)
        Me.PanelLocalizzazione.Controls.Add(Me.Panel3)
        Me.PanelLocalizzazione.Controls.Add(Me.llRimuoviLocalizzazione)
        Me.PanelLocalizzazione.Controls.Add(Me.llAggiungiLocalizzazione)
        Me.PanelLocalizzazione.Controls.Add(Me.Label10)
        Me.PanelLocalizzazione.Controls.Add(Me.ListBoxLocalizzazione)
        Me.PanelLocalizzazione.Controls.Add(Me.Label11)
        Me.PanelLocalizzazione.Controls.Add(Me.txtLocalizzazioneContestoUrb)
        resources.ApplyResources(Me.PanelLocalizzazione, "PanelLocalizzazione")
        Me.PanelLocalizzazione.Name = "PanelLocalizzazione"
        '
        'LabelPctLocalizzazione
        '
        resources.ApplyResources(Me.LabelPctLocalizzazione, "LabelPctLocalizzazione")
        Me.LabelPctLocalizzazione.Name = "LabelPctLocalizzazione"
        '
        'Panel3
        '
        Me.Panel3.AllowDrop = True
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.PictureBoxLocalizzazione)
        Me.Panel3.Controls.Add(Me.txtDidascaliaLocalizzazione)
        Me.Panel3.Name = "Panel3"
        '
        'PictureBoxLocalizzazione
        '
        Me.PictureBoxLocalizzazione.BackColor = System.Drawing.Color.White
        Me.PictureBoxLocalizzazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLocalizzazione.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBoxLocalizzazione, "PictureBoxLocalizzazione")
        Me.PictureBoxLocalizzazione.Name = "PictureBoxLocalizzazione"
        Me.PictureBoxLocalizzazione.TabStop = False
        '
        'txtDidascaliaLocalizzazione
        '
        Me.txtDidascaliaLocalizzazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDidascaliaLocalizzazione, "txtDidascaliaLocalizzazione")
        Me.txtDidascaliaLocalizzazione.Name = "txtDidascaliaLocalizzazione"
        Me.txtDidascaliaLocalizzazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDidascaliaLocalizzazione.Tag = "0"
        Me.txtDidascaliaLocalizzazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDidascaliaLocalizzazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDidascaliaLocalizzazione.ValoreMaxValidazione = 0.0R
        Me.txtDidascaliaLocalizzazione.ValoreMinValidazione = 0.0R
        '
        'llRimuoviLocalizzazione
        '
        resources.ApplyResources(Me.llRimuoviLocalizzazione, "llRimuoviLocalizzazione")
        Me.llRimuoviLocalizzazione.LinkColor = System.Drawing.Color.Black
        Me.llRimuoviLocalizzazione.Name = "llRimuoviLocalizzazione"
        Me.llRimuoviLocalizzazione.TabStop = True
        Me.llRimuoviLocalizzazione.Tag = "0"
        '
        'llAggiungiLocalizzazione
        '
        resources.ApplyResources(Me.llAggiungiLocalizzazione, "llAggiungiLocalizzazione")
        Me.llAggiungiLocalizzazione.LinkColor = System.Drawing.Color.Black
        Me.llAggiungiLocalizzazione.Name = "llAggiungiLocalizzazione"
        Me.llAggiungiLocalizzazione.TabStop = True
        Me.llAggiungiLocalizzazione.Tag = "0"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'ListBoxLocalizzazione
        '
        Me.ListBoxLocalizzazione.AllowDrop = True
        Me.ListBoxLocalizzazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ListBoxLocalizzazione, "ListBoxLocalizzazione")
        Me.ListBoxLocalizzazione.FormattingEnabled = True
        Me.ListBoxLocalizzazione.Name = "ListBoxLocalizzazione"
        Me.ListBoxLocalizzazione.Tag = "0"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtLocalizzazioneContestoUrb
        '
        Me.txtLocalizzazioneContestoUrb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtLocalizzazioneContestoUrb, "txtLocalizzazioneContestoUrb")
        Me.txtLocalizzazioneContestoUrb.Name = "txtLocalizzazioneContestoUrb"
        Me.txtLocalizzazioneContestoUrb.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtLocalizzazioneContestoUrb.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtLocalizzazioneContestoUrb.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtLocalizzazioneContestoUrb.ValoreMaxValidazione = 0.0R
        Me.txtLocalizzazioneContestoUrb.ValoreMinValidazione = 0.0R
        '
        'pagInvolucro
        '
        resources.ApplyResources(Me.pagInvolucro, "pagInvolucro")
        Me.pagInvolucro.Controls.Add(Me.PanelInvolucro)
        Me.pagInvolucro.Name = "pagInvolucro"
        Me.pagInvolucro.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagInvolucro.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagInvolucro.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelInvolucro
        '
        Me.PanelInvolucro.BackColor = System.Drawing.Color.White
        Me.PanelInvolucro.Controls.Add(Me.llCaricaScatti3D)
        Me.PanelInvolucro.Controls.Add(Me.LabelPctRilievoEdificio)
        Me.PanelInvolucro.Controls.Add(Me.llRimuoviRilievoEdificio)
        Me.PanelInvolucro.Controls.Add(Me.llAggiungiRilievoEdificio)
        Me.PanelInvolucro.Controls.Add(Me.Label6)
        Me.PanelInvolucro.Controls.Add(Me.ListBoxRilievoEdificio)
        Me.PanelInvolucro.Controls.Add(Me.Panel7)
        Me.PanelInvolucro.Controls.Add(Me.Label3)
        Me.PanelInvolucro.Controls.Add(Me.txtDescrizioneInvolucro)
        resources.ApplyResources(Me.PanelInvolucro, "PanelInvolucro")
        Me.PanelInvolucro.Name = "PanelInvolucro"
        '
        'llCaricaScatti3D
        '
        resources.ApplyResources(Me.llCaricaScatti3D, "llCaricaScatti3D")
        Me.llCaricaScatti3D.LinkColor = System.Drawing.Color.Black
        Me.llCaricaScatti3D.Name = "llCaricaScatti3D"
        Me.llCaricaScatti3D.TabStop = True
        Me.llCaricaScatti3D.Tag = "1"
        '
        'LabelPctRilievoEdificio
        '
        resources.ApplyResources(Me.LabelPctRilievoEdificio, "LabelPctRilievoEdificio")
        Me.LabelPctRilievoEdificio.Name = "LabelPctRilievoEdificio"
        '
        'llRimuoviRilievoEdificio
        '
        resources.ApplyResources(Me.llRimuoviRilievoEdificio, "llRimuoviRilievoEdificio")
        Me.llRimuoviRilievoEdificio.LinkColor = System.Drawing.Color.Black
        Me.llRimuoviRilievoEdificio.Name = "llRimuoviRilievoEdificio"
        Me.llRimuoviRilievoEdificio.TabStop = True
        Me.llRimuoviRilievoEdificio.Tag = "1"
        '
        'llAggiungiRilievoEdificio
        '
        resources.ApplyResources(Me.llAggiungiRilievoEdificio, "llAggiungiRilievoEdificio")
        Me.llAggiungiRilievoEdificio.LinkColor = System.Drawing.Color.Black
        Me.llAggiungiRilievoEdificio.Name = "llAggiungiRilievoEdificio"
        Me.llAggiungiRilievoEdificio.TabStop = True
        Me.llAggiungiRilievoEdificio.Tag = "1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ListBoxRilievoEdificio
        '
        Me.ListBoxRilievoEdificio.AllowDrop = True
        Me.ListBoxRilievoEdificio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ListBoxRilievoEdificio, "ListBoxRilievoEdificio")
        Me.ListBoxRilievoEdificio.FormattingEnabled = True
        Me.ListBoxRilievoEdificio.Name = "ListBoxRilievoEdificio"
        Me.ListBoxRilievoEdificio.Tag = "1"
        '
        'Panel7
        '
        Me.Panel7.AllowDrop = True
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Controls.Add(Me.PictureBoxRilievoEdificio)
        Me.Panel7.Controls.Add(Me.txtDidascaliaRilievoEdificio)
        Me.Panel7.Name = "Panel7"
        '
        'PictureBoxRilievoEdificio
        '
        Me.PictureBoxRilievoEdificio.BackColor = System.Drawing.Color.White
        Me.PictureBoxRilievoEdificio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxRilievoEdificio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBoxRilievoEdificio, "PictureBoxRilievoEdificio")
        Me.PictureBoxRilievoEdificio.Name = "PictureBoxRilievoEdificio"
        Me.PictureBoxRilievoEdificio.TabStop = False
        '
        'txtDidascaliaRilievoEdificio
        '
        Me.txtDidascaliaRilievoEdificio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDidascaliaRilievoEdificio, "txtDidascaliaRilievoEdificio")
        Me.txtDidascaliaRilievoEdificio.Name = "txtDidascaliaRilievoEdificio"
        Me.txtDidascaliaRilievoEdificio.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDidascaliaRilievoEdificio.Tag = "1"
        Me.txtDidascaliaRilievoEdificio.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDidascaliaRilievoEdificio.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDidascaliaRilievoEdificio.ValoreMaxValidazione = 0.0R
        Me.txtDidascaliaRilievoEdificio.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtDescrizioneInvolucro
        '
        Me.txtDescrizioneInvolucro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDescrizioneInvolucro, "txtDescrizioneInvolucro")
        Me.txtDescrizioneInvolucro.Name = "txtDescrizioneInvolucro"
        Me.txtDescrizioneInvolucro.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDescrizioneInvolucro.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDescrizioneInvolucro.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDescrizioneInvolucro.ValoreMaxValidazione = 0.0R
        Me.txtDescrizioneInvolucro.ValoreMinValidazione = 0.0R
        '
        'pageImpianto
        '
        resources.ApplyResources(Me.pageImpianto, "pageImpianto")
        Me.pageImpianto.AntiAlias = False
        Me.pageImpianto.Controls.Add(Me.PanelImpianto)
        Me.pageImpianto.Name = "pageImpianto"
        Me.pageImpianto.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pageImpianto.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pageImpianto.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelImpianto
        '
        Me.PanelImpianto.BackColor = System.Drawing.Color.White
        Me.PanelImpianto.Controls.Add(Me.LabelPctRilievoImpianto)
        Me.PanelImpianto.Controls.Add(Me.Panel2)
        Me.PanelImpianto.Controls.Add(Me.llRimuoviRilievoImpianto)
        Me.PanelImpianto.Controls.Add(Me.llAggiungiRilievoImpianto)
        Me.PanelImpianto.Controls.Add(Me.Label5)
        Me.PanelImpianto.Controls.Add(Me.ListBoxRilievoImpianto)
        Me.PanelImpianto.Controls.Add(Me.Label2)
        Me.PanelImpianto.Controls.Add(Me.txtDescrizioneImpianto)
        resources.ApplyResources(Me.PanelImpianto, "PanelImpianto")
        Me.PanelImpianto.Name = "PanelImpianto"
        '
        'LabelPctRilievoImpianto
        '
        resources.ApplyResources(Me.LabelPctRilievoImpianto, "LabelPctRilievoImpianto")
        Me.LabelPctRilievoImpianto.Name = "LabelPctRilievoImpianto"
        '
        'Panel2
        '
        Me.Panel2.AllowDrop = True
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.PictureBoxRilievoImpianto)
        Me.Panel2.Controls.Add(Me.txtDidascaliaRilievoImpianto)
        Me.Panel2.Name = "Panel2"
        '
        'PictureBoxRilievoImpianto
        '
        Me.PictureBoxRilievoImpianto.BackColor = System.Drawing.Color.White
        Me.PictureBoxRilievoImpianto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxRilievoImpianto.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBoxRilievoImpianto, "PictureBoxRilievoImpianto")
        Me.PictureBoxRilievoImpianto.Name = "PictureBoxRilievoImpianto"
        Me.PictureBoxRilievoImpianto.TabStop = False
        '
        'txtDidascaliaRilievoImpianto
        '
        Me.txtDidascaliaRilievoImpianto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDidascaliaRilievoImpianto, "txtDidascaliaRilievoImpianto")
        Me.txtDidascaliaRilievoImpianto.Name = "txtDidascaliaRilievoImpianto"
        Me.txtDidascaliaRilievoImpianto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDidascaliaRilievoImpianto.Tag = "2"
        Me.txtDidascaliaRilievoImpianto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDidascaliaRilievoImpianto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDidascaliaRilievoImpianto.ValoreMaxValidazione = 0.0R
        Me.txtDidascaliaRilievoImpianto.ValoreMinValidazione = 0.0R
        '
        'llRimuoviRilievoImpianto
        '
        resources.ApplyResources(Me.llRimuoviRilievoImpianto, "llRimuoviRilievoImpianto")
        Me.llRimuoviRilievoImpianto.LinkColor = System.Drawing.Color.Black
        Me.llRimuoviRilievoImpianto.Name = "llRimuoviRilievoImpianto"
        Me.llRimuoviRilievoImpianto.TabStop = True
        Me.llRimuoviRilievoImpianto.Tag = "2"
        '
        'llAggiungiRilievoImpianto
        '
        resources.ApplyResources(Me.llAggiungiRilievoImpianto, "llAggiungiRilievoImpianto")
        Me.llAggiungiRilievoImpianto.LinkColor = System.Drawing.Color.Black
        Me.llAggiungiRilievoImpianto.Name = "llAggiungiRilievoImpianto"
        Me.llAggiungiRilievoImpianto.TabStop = True
        Me.llAggiungiRilievoImpianto.Tag = "2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ListBoxRilievoImpianto
        '
        Me.ListBoxRilievoImpianto.AllowDrop = True
        Me.ListBoxRilievoImpianto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ListBoxRilievoImpianto, "ListBoxRilievoImpianto")
        Me.ListBoxRilievoImpianto.FormattingEnabled = True
        Me.ListBoxRilievoImpianto.Name = "ListBoxRilievoImpianto"
        Me.ListBoxRilievoImpianto.Tag = "2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtDescrizioneImpianto
        '
        Me.txtDescrizioneImpianto.AllowDrop = True
        Me.txtDescrizioneImpianto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDescrizioneImpianto, "txtDescrizioneImpianto")
        Me.txtDescrizioneImpianto.Name = "txtDescrizioneImpianto"
        Me.txtDescrizioneImpianto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.None
        Me.txtDescrizioneImpianto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtDescrizioneImpianto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Normale
        Me.txtDescrizioneImpianto.ValoreMaxValidazione = 0.0R
        Me.txtDescrizioneImpianto.ValoreMinValidazione = 0.0R
        '
        'pagStampa
        '
        resources.ApplyResources(Me.pagStampa, "pagStampa")
        Me.pagStampa.AntiAlias = False
        Me.pagStampa.Controls.Add(Me.PanelStampa)
        Me.pagStampa.Name = "pagStampa"
        Me.pagStampa.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagStampa.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagStampa.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelStampa
        '
        Me.PanelStampa.BackColor = System.Drawing.Color.White
        Me.PanelStampa.Controls.Add(Me.butStile)
        Me.PanelStampa.Controls.Add(Me.chkSalvaImmagini)
        Me.PanelStampa.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelStampa.Controls.Add(Me.ListBoxAllegatiAggiuntivi)
        Me.PanelStampa.Controls.Add(Me.LinkLabel2)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel3)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel2)
        Me.PanelStampa.Controls.Add(Me.LinkLabel1)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel1)
        Me.PanelStampa.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelStampa, "PanelStampa")
        Me.PanelStampa.Name = "PanelStampa"
        '
        'butStile
        '
        Me.butStile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butStile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.butStile, "butStile")
        Me.butStile.Name = "butStile"
        Me.butStile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkSalvaImmagini
        '
        resources.ApplyResources(Me.chkSalvaImmagini, "chkSalvaImmagini")
        Me.chkSalvaImmagini.Name = "chkSalvaImmagini"
        Me.chkSalvaImmagini.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkCopertina, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo4, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo5, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCapitolo6, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'chkCopertina
        '
        resources.ApplyResources(Me.chkCopertina, "chkCopertina")
        Me.chkCopertina.Name = "chkCopertina"
        Me.chkCopertina.UseVisualStyleBackColor = True
        '
        'chkCapitolo1
        '
        resources.ApplyResources(Me.chkCapitolo1, "chkCapitolo1")
        Me.chkCapitolo1.Name = "chkCapitolo1"
        Me.chkCapitolo1.UseVisualStyleBackColor = True
        '
        'chkCapitolo2
        '
        resources.ApplyResources(Me.chkCapitolo2, "chkCapitolo2")
        Me.chkCapitolo2.Name = "chkCapitolo2"
        Me.chkCapitolo2.UseVisualStyleBackColor = True
        '
        'chkCapitolo3
        '
        resources.ApplyResources(Me.chkCapitolo3, "chkCapitolo3")
        Me.chkCapitolo3.Name = "chkCapitolo3"
        Me.chkCapitolo3.UseVisualStyleBackColor = True
        '
        'chkCapitolo4
        '
        resources.ApplyResources(Me.chkCapitolo4, "chkCapitolo4")
        Me.chkCapitolo4.Name = "chkCapitolo4"
        Me.chkCapitolo4.UseVisualStyleBackColor = True
        '
        'chkCapitolo5
        '
        resources.ApplyResources(Me.chkCapitolo5, "chkCapitolo5")
        Me.chkCapitolo5.Name = "chkCapitolo5"
        Me.chkCapitolo5.UseVisualStyleBackColor = True
        '
        'chkCapitolo6
        '
        resources.ApplyResources(Me.chkCapitolo6, "chkCapitolo6")
        Me.chkCapitolo6.Name = "chkCapitolo6"
        Me.chkCapitolo6.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.LinkLabel3)
        Me.Panel5.Controls.Add(Me.LinkLabel4)
        Me.Panel5.Name = "Panel5"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'ListBoxAllegatiAggiuntivi
        '
        Me.ListBoxAllegatiAggiuntivi.AllowDrop = True
        Me.ListBoxAllegatiAggiuntivi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ListBoxAllegatiAggiuntivi, "ListBoxAllegatiAggiuntivi")
        Me.ListBoxAllegatiAggiuntivi.FormattingEnabled = True
        Me.ListBoxAllegatiAggiuntivi.Name = "ListBoxAllegatiAggiuntivi"
        Me.ListBoxAllegatiAggiuntivi.Tag = "3"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LogicalLabel3
        '
        resources.ApplyResources(Me.LogicalLabel3, "LogicalLabel3")
        Me.LogicalLabel3.Name = "LogicalLabel3"
        '
        'LogicalLabel2
        '
        resources.ApplyResources(Me.LogicalLabel2, "LogicalLabel2")
        Me.LogicalLabel2.Name = "LogicalLabel2"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LogicalLabel1
        '
        resources.ApplyResources(Me.LogicalLabel1, "LogicalLabel1")
        Me.LogicalLabel1.Name = "LogicalLabel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllDettIsolam, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllDettIsolamDistr, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllStruttureOpache, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllSerramenti, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllVetri, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllStruttVersoTerr, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAllPontiTermici, 0, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.LinkLabel6)
        Me.Panel4.Controls.Add(Me.LinkLabel5)
        Me.Panel4.Name = "Panel4"
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'LinkLabel5
        '
        resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabStop = True
        '
        'chkAllDettIsolam
        '
        resources.ApplyResources(Me.chkAllDettIsolam, "chkAllDettIsolam")
        Me.chkAllDettIsolam.Name = "chkAllDettIsolam"
        Me.chkAllDettIsolam.UseVisualStyleBackColor = True
        '
        'chkAllDettIsolamDistr
        '
        resources.ApplyResources(Me.chkAllDettIsolamDistr, "chkAllDettIsolamDistr")
        Me.chkAllDettIsolamDistr.Name = "chkAllDettIsolamDistr"
        Me.chkAllDettIsolamDistr.UseVisualStyleBackColor = True
        '
        'chkAllStruttureOpache
        '
        resources.ApplyResources(Me.chkAllStruttureOpache, "chkAllStruttureOpache")
        Me.chkAllStruttureOpache.Name = "chkAllStruttureOpache"
        Me.chkAllStruttureOpache.UseVisualStyleBackColor = True
        '
        'chkAllSerramenti
        '
        resources.ApplyResources(Me.chkAllSerramenti, "chkAllSerramenti")
        Me.chkAllSerramenti.Name = "chkAllSerramenti"
        Me.chkAllSerramenti.UseVisualStyleBackColor = True
        '
        'chkAllVetri
        '
        resources.ApplyResources(Me.chkAllVetri, "chkAllVetri")
        Me.chkAllVetri.Name = "chkAllVetri"
        Me.chkAllVetri.UseVisualStyleBackColor = True
        '
        'chkAllStruttVersoTerr
        '
        resources.ApplyResources(Me.chkAllStruttVersoTerr, "chkAllStruttVersoTerr")
        Me.chkAllStruttVersoTerr.Name = "chkAllStruttVersoTerr"
        Me.chkAllStruttVersoTerr.UseVisualStyleBackColor = True
        '
        'chkAllPontiTermici
        '
        resources.ApplyResources(Me.chkAllPontiTermici, "chkAllPontiTermici")
        Me.chkAllPontiTermici.Name = "chkAllPontiTermici"
        Me.chkAllPontiTermici.UseVisualStyleBackColor = True
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowColor = True
        '
        'ExpandablePanelDocumenti
        '
        Me.ExpandablePanelDocumenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDocumenti.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.ExpandablePanelDocumenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDocumenti.Controls.Add(Me.AdvTree1)
        Me.ExpandablePanelDocumenti.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDocumenti, "ExpandablePanelDocumenti")
        Me.ExpandablePanelDocumenti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDocumenti.Name = "ExpandablePanelDocumenti"
        Me.ExpandablePanelDocumenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDocumenti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDocumenti.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelDocumenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDocumenti.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelDocumenti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDocumenti.Style.GradientAngle = 90
        Me.ExpandablePanelDocumenti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDocumenti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDocumenti.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelDocumenti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDocumenti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDocumenti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDocumenti.TitleStyle.GradientAngle = 90
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'frmStampaProgettoDinamico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ExpandablePanelDocumenti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampaProgettoDinamico"
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Wizard1.ResumeLayout(False)
        Me.pagInfoGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelImgEdificio.ResumeLayout(False)
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagLocalizzazione.ResumeLayout(False)
        Me.PanelLocalizzazione.ResumeLayout(False)
        Me.PanelLocalizzazione.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBoxLocalizzazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagInvolucro.ResumeLayout(False)
        Me.PanelInvolucro.ResumeLayout(False)
        Me.PanelInvolucro.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBoxRilievoEdificio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageImpianto.ResumeLayout(False)
        Me.PanelImpianto.ResumeLayout(False)
        Me.PanelImpianto.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxRilievoImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagStampa.ResumeLayout(False)
        Me.PanelStampa.ResumeLayout(False)
        Me.PanelStampa.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanelDocumenti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
