Partial Class frmStampaCAM
    Inherits RensaTra.LogicalForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampaCAM))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelSeparatore2 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelSeparatore = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.pagDatiGenerali = New DevComponents.DotNetBar.WizardPage()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.ButAnagCAM = New DevComponents.DotNetBar.ButtonX()
        Me.ButTecAcusticaAmb = New DevComponents.DotNetBar.ButtonX()
        Me.ButProgAcustico = New DevComponents.DotNetBar.ButtonX()
        Me.ButTecnicoAPE = New DevComponents.DotNetBar.ButtonX()
        Me.ButProgIllum = New DevComponents.DotNetBar.ButtonX()
        Me.ButProgSistRicAria = New DevComponents.DotNetBar.ButtonX()
        Me.ButProgIsolamTer = New DevComponents.DotNetBar.ButtonX()
        Me.ButProgImpTer = New DevComponents.DotNetBar.ButtonX()
        Me.ButCommittente = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblDescrizioneProgetto = New System.Windows.Forms.Label()
        Me.txtDescrizioneProgetto = New System.Windows.Forms.TextBox()
        Me.txtAnagCAM = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTecAcusticaAmb = New RensaTra.Controlli.LogicalTextBox()
        Me.txtProgAcustico = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTecnicoAPE = New RensaTra.Controlli.LogicalTextBox()
        Me.txtProgIllum = New RensaTra.Controlli.LogicalTextBox()
        Me.txtProgSistRicAria = New RensaTra.Controlli.LogicalTextBox()
        Me.txtProgIsolamTer = New RensaTra.Controlli.LogicalTextBox()
        Me.txtProgImpTer = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCommittente = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTecAcusticaAmb = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblAnagCAM = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblTecnicoAPE = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblProgIllum = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblProgTecAcustico = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblProgSistRicAria = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblProgIsolamTer = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblProgImpTer = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblCommittente = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelDatiGenAsseverazione = New System.Windows.Forms.Panel()
        Me.ApriTimbro = New DevComponents.DotNetBar.ButtonX()
        Me.CancellaTimbro = New DevComponents.DotNetBar.ButtonX()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPercorsoTimbro = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtCellulare = New System.Windows.Forms.TextBox()
        Me.txtNumIscrAlbo = New System.Windows.Forms.TextBox()
        Me.txtAlbo = New System.Windows.Forms.TextBox()
        Me.txtResidenza = New System.Windows.Forms.TextBox()
        Me.txtDataNascita = New System.Windows.Forms.TextBox()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtNatoA = New System.Windows.Forms.TextBox()
        Me.txtCFPiva = New System.Windows.Forms.TextBox()
        Me.txtSottoscritto = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pagCapitoli = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.lblDescrizioneCriterio = New System.Windows.Forms.Label()
        Me.txtDescrizioneCriterio = New System.Windows.Forms.TextBox()
        Me.pagStampa = New DevComponents.DotNetBar.WizardPage()
        Me.PanelStampa = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkBACS = New System.Windows.Forms.CheckBox()
        Me.chkCopertina = New System.Windows.Forms.CheckBox()
        Me.chkPremessa = New System.Windows.Forms.CheckBox()
        Me.chkInformazioniGenerali = New System.Windows.Forms.CheckBox()
        Me.chkPrestazioneEnergetica = New System.Windows.Forms.CheckBox()
        Me.chkApprovvEnerg = New System.Windows.Forms.CheckBox()
        Me.chkQualitàAmbInt = New System.Windows.Forms.CheckBox()
        Me.chkSpecificheTecniche = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.tblAllegati = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.chkAllStruttOpache = New System.Windows.Forms.CheckBox()
        Me.chkAllSerramenti = New System.Windows.Forms.CheckBox()
        Me.chkAllVetri = New System.Windows.Forms.CheckBox()
        Me.chkAllStruttVerTer = New System.Windows.Forms.CheckBox()
        Me.chkAllPontiTer = New System.Windows.Forms.CheckBox()
        Me.chkAllPontiTerMuff = New System.Windows.Forms.CheckBox()
        Me.chkAllIllNaturale = New System.Windows.Forms.CheckBox()
        Me.chkAllComAcust = New System.Windows.Forms.CheckBox()
        Me.chkAllSpecTecCompEd = New System.Windows.Forms.CheckBox()
        Me.chkAllSpecTecMateriali = New System.Windows.Forms.CheckBox()
        Me.ListBoxAllegatiAggiuntivi = New System.Windows.Forms.ListBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.chkAllTop = New System.Windows.Forms.CheckBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Wizard1.SuspendLayout()
        Me.pagDatiGenerali.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelDatiGenAsseverazione.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagCapitoli.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pagStampa.SuspendLayout()
        Me.PanelStampa.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tblAllegati.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelSeparatore2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTree1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelSeparatore)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ProgressBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Wizard1)
        '
        'PanelSeparatore2
        '
        Me.PanelSeparatore2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelSeparatore2, "PanelSeparatore2")
        Me.PanelSeparatore2.Name = "PanelSeparatore2"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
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
        'PanelSeparatore
        '
        Me.PanelSeparatore.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelSeparatore, "PanelSeparatore")
        Me.PanelSeparatore.Name = "PanelSeparatore"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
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
        Me.Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.None
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonCausesValidation = False
        Me.Wizard1.NextButtonTabStop = False
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.pagDatiGenerali, Me.pagCapitoli, Me.pagStampa})
        '
        'pagDatiGenerali
        '
        resources.ApplyResources(Me.pagDatiGenerali, "pagDatiGenerali")
        Me.pagDatiGenerali.AntiAlias = False
        Me.pagDatiGenerali.Controls.Add(Me.PanelDatiGenerali)
        Me.pagDatiGenerali.Controls.Add(Me.PanelDatiGenAsseverazione)
        Me.pagDatiGenerali.Name = "pagDatiGenerali"
        Me.pagDatiGenerali.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagDatiGenerali.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagDatiGenerali.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelDatiGenerali
        '
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.ButAnagCAM)
        Me.PanelDatiGenerali.Controls.Add(Me.ButTecAcusticaAmb)
        Me.PanelDatiGenerali.Controls.Add(Me.ButProgAcustico)
        Me.PanelDatiGenerali.Controls.Add(Me.ButTecnicoAPE)
        Me.PanelDatiGenerali.Controls.Add(Me.ButProgIllum)
        Me.PanelDatiGenerali.Controls.Add(Me.ButProgSistRicAria)
        Me.PanelDatiGenerali.Controls.Add(Me.ButProgIsolamTer)
        Me.PanelDatiGenerali.Controls.Add(Me.ButProgImpTer)
        Me.PanelDatiGenerali.Controls.Add(Me.ButCommittente)
        Me.PanelDatiGenerali.Controls.Add(Me.LogicalLabel5)
        Me.PanelDatiGenerali.Controls.Add(Me.lblDescrizioneProgetto)
        Me.PanelDatiGenerali.Controls.Add(Me.txtDescrizioneProgetto)
        Me.PanelDatiGenerali.Controls.Add(Me.txtAnagCAM)
        Me.PanelDatiGenerali.Controls.Add(Me.txtTecAcusticaAmb)
        Me.PanelDatiGenerali.Controls.Add(Me.txtProgAcustico)
        Me.PanelDatiGenerali.Controls.Add(Me.txtTecnicoAPE)
        Me.PanelDatiGenerali.Controls.Add(Me.txtProgIllum)
        Me.PanelDatiGenerali.Controls.Add(Me.txtProgSistRicAria)
        Me.PanelDatiGenerali.Controls.Add(Me.txtProgIsolamTer)
        Me.PanelDatiGenerali.Controls.Add(Me.txtProgImpTer)
        Me.PanelDatiGenerali.Controls.Add(Me.txtCommittente)
        Me.PanelDatiGenerali.Controls.Add(Me.lblTecAcusticaAmb)
        Me.PanelDatiGenerali.Controls.Add(Me.lblAnagCAM)
        Me.PanelDatiGenerali.Controls.Add(Me.lblTecnicoAPE)
        Me.PanelDatiGenerali.Controls.Add(Me.lblProgIllum)
        Me.PanelDatiGenerali.Controls.Add(Me.lblProgTecAcustico)
        Me.PanelDatiGenerali.Controls.Add(Me.lblProgSistRicAria)
        Me.PanelDatiGenerali.Controls.Add(Me.lblProgIsolamTer)
        Me.PanelDatiGenerali.Controls.Add(Me.lblProgImpTer)
        Me.PanelDatiGenerali.Controls.Add(Me.lblCommittente)
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'ButAnagCAM
        '
        Me.ButAnagCAM.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButAnagCAM.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButAnagCAM.Image = CType(resources.GetObject("ButAnagCAM.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButAnagCAM, "ButAnagCAM")
        Me.ButAnagCAM.Name = "ButAnagCAM"
        Me.ButAnagCAM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButAnagCAM.Tag = "8"
        '
        'ButTecAcusticaAmb
        '
        Me.ButTecAcusticaAmb.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButTecAcusticaAmb.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButTecAcusticaAmb.Image = CType(resources.GetObject("ButTecAcusticaAmb.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButTecAcusticaAmb, "ButTecAcusticaAmb")
        Me.ButTecAcusticaAmb.Name = "ButTecAcusticaAmb"
        Me.ButTecAcusticaAmb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButTecAcusticaAmb.Tag = "7"
        '
        'ButProgAcustico
        '
        Me.ButProgAcustico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButProgAcustico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButProgAcustico.Image = CType(resources.GetObject("ButProgAcustico.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButProgAcustico, "ButProgAcustico")
        Me.ButProgAcustico.Name = "ButProgAcustico"
        Me.ButProgAcustico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButProgAcustico.Tag = "6"
        '
        'ButTecnicoAPE
        '
        Me.ButTecnicoAPE.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButTecnicoAPE.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButTecnicoAPE.Image = CType(resources.GetObject("ButTecnicoAPE.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButTecnicoAPE, "ButTecnicoAPE")
        Me.ButTecnicoAPE.Name = "ButTecnicoAPE"
        Me.ButTecnicoAPE.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButTecnicoAPE.Tag = "5"
        '
        'ButProgIllum
        '
        Me.ButProgIllum.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButProgIllum.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButProgIllum.Image = CType(resources.GetObject("ButProgIllum.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButProgIllum, "ButProgIllum")
        Me.ButProgIllum.Name = "ButProgIllum"
        Me.ButProgIllum.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButProgIllum.Tag = "4"
        '
        'ButProgSistRicAria
        '
        Me.ButProgSistRicAria.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButProgSistRicAria.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButProgSistRicAria.Image = CType(resources.GetObject("ButProgSistRicAria.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButProgSistRicAria, "ButProgSistRicAria")
        Me.ButProgSistRicAria.Name = "ButProgSistRicAria"
        Me.ButProgSistRicAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButProgSistRicAria.Tag = "3"
        '
        'ButProgIsolamTer
        '
        Me.ButProgIsolamTer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButProgIsolamTer.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButProgIsolamTer.Image = CType(resources.GetObject("ButProgIsolamTer.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButProgIsolamTer, "ButProgIsolamTer")
        Me.ButProgIsolamTer.Name = "ButProgIsolamTer"
        Me.ButProgIsolamTer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButProgIsolamTer.Tag = "2"
        '
        'ButProgImpTer
        '
        Me.ButProgImpTer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButProgImpTer.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButProgImpTer.Image = CType(resources.GetObject("ButProgImpTer.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButProgImpTer, "ButProgImpTer")
        Me.ButProgImpTer.Name = "ButProgImpTer"
        Me.ButProgImpTer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButProgImpTer.Tag = "1"
        '
        'ButCommittente
        '
        Me.ButCommittente.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButCommittente.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButCommittente.Image = CType(resources.GetObject("ButCommittente.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ButCommittente, "ButCommittente")
        Me.ButCommittente.Name = "ButCommittente"
        Me.ButCommittente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButCommittente.Tag = "0"
        '
        'LogicalLabel5
        '
        resources.ApplyResources(Me.LogicalLabel5, "LogicalLabel5")
        Me.LogicalLabel5.Name = "LogicalLabel5"
        '
        'lblDescrizioneProgetto
        '
        resources.ApplyResources(Me.lblDescrizioneProgetto, "lblDescrizioneProgetto")
        Me.lblDescrizioneProgetto.Name = "lblDescrizioneProgetto"
        '
        'txtDescrizioneProgetto
        '
        resources.ApplyResources(Me.txtDescrizioneProgetto, "txtDescrizioneProgetto")
        Me.txtDescrizioneProgetto.Name = "txtDescrizioneProgetto"
        '
        'txtAnagCAM
        '
        Me.txtAnagCAM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAnagCAM, "txtAnagCAM")
        Me.txtAnagCAM.Name = "txtAnagCAM"
        Me.txtAnagCAM.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtAnagCAM.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtAnagCAM.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtAnagCAM.ValoreMaxValidazione = 0R
        Me.txtAnagCAM.ValoreMinValidazione = 0R
        '
        'txtTecAcusticaAmb
        '
        Me.txtTecAcusticaAmb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTecAcusticaAmb, "txtTecAcusticaAmb")
        Me.txtTecAcusticaAmb.Name = "txtTecAcusticaAmb"
        Me.txtTecAcusticaAmb.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtTecAcusticaAmb.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTecAcusticaAmb.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtTecAcusticaAmb.ValoreMaxValidazione = 0R
        Me.txtTecAcusticaAmb.ValoreMinValidazione = 0R
        '
        'txtProgAcustico
        '
        Me.txtProgAcustico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtProgAcustico, "txtProgAcustico")
        Me.txtProgAcustico.Name = "txtProgAcustico"
        Me.txtProgAcustico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtProgAcustico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProgAcustico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtProgAcustico.ValoreMaxValidazione = 0R
        Me.txtProgAcustico.ValoreMinValidazione = 0R
        '
        'txtTecnicoAPE
        '
        Me.txtTecnicoAPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTecnicoAPE, "txtTecnicoAPE")
        Me.txtTecnicoAPE.Name = "txtTecnicoAPE"
        Me.txtTecnicoAPE.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtTecnicoAPE.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTecnicoAPE.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtTecnicoAPE.ValoreMaxValidazione = 0R
        Me.txtTecnicoAPE.ValoreMinValidazione = 0R
        '
        'txtProgIllum
        '
        Me.txtProgIllum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtProgIllum, "txtProgIllum")
        Me.txtProgIllum.Name = "txtProgIllum"
        Me.txtProgIllum.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtProgIllum.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProgIllum.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtProgIllum.ValoreMaxValidazione = 0R
        Me.txtProgIllum.ValoreMinValidazione = 0R
        '
        'txtProgSistRicAria
        '
        Me.txtProgSistRicAria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtProgSistRicAria, "txtProgSistRicAria")
        Me.txtProgSistRicAria.Name = "txtProgSistRicAria"
        Me.txtProgSistRicAria.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtProgSistRicAria.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProgSistRicAria.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtProgSistRicAria.ValoreMaxValidazione = 0R
        Me.txtProgSistRicAria.ValoreMinValidazione = 0R
        '
        'txtProgIsolamTer
        '
        Me.txtProgIsolamTer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtProgIsolamTer, "txtProgIsolamTer")
        Me.txtProgIsolamTer.Name = "txtProgIsolamTer"
        Me.txtProgIsolamTer.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtProgIsolamTer.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProgIsolamTer.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtProgIsolamTer.ValoreMaxValidazione = 0R
        Me.txtProgIsolamTer.ValoreMinValidazione = 0R
        '
        'txtProgImpTer
        '
        Me.txtProgImpTer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtProgImpTer, "txtProgImpTer")
        Me.txtProgImpTer.Name = "txtProgImpTer"
        Me.txtProgImpTer.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtProgImpTer.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtProgImpTer.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtProgImpTer.ValoreMaxValidazione = 0R
        Me.txtProgImpTer.ValoreMinValidazione = 0R
        '
        'txtCommittente
        '
        Me.txtCommittente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCommittente, "txtCommittente")
        Me.txtCommittente.Name = "txtCommittente"
        Me.txtCommittente.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCommittente.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCommittente.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Libero
        Me.txtCommittente.ValoreMaxValidazione = 0R
        Me.txtCommittente.ValoreMinValidazione = 0R
        '
        'lblTecAcusticaAmb
        '
        resources.ApplyResources(Me.lblTecAcusticaAmb, "lblTecAcusticaAmb")
        Me.lblTecAcusticaAmb.Name = "lblTecAcusticaAmb"
        '
        'lblAnagCAM
        '
        resources.ApplyResources(Me.lblAnagCAM, "lblAnagCAM")
        Me.lblAnagCAM.Name = "lblAnagCAM"
        '
        'lblTecnicoAPE
        '
        resources.ApplyResources(Me.lblTecnicoAPE, "lblTecnicoAPE")
        Me.lblTecnicoAPE.Name = "lblTecnicoAPE"
        '
        'lblProgIllum
        '
        resources.ApplyResources(Me.lblProgIllum, "lblProgIllum")
        Me.lblProgIllum.Name = "lblProgIllum"
        '
        'lblProgTecAcustico
        '
        resources.ApplyResources(Me.lblProgTecAcustico, "lblProgTecAcustico")
        Me.lblProgTecAcustico.Name = "lblProgTecAcustico"
        '
        'lblProgSistRicAria
        '
        resources.ApplyResources(Me.lblProgSistRicAria, "lblProgSistRicAria")
        Me.lblProgSistRicAria.Name = "lblProgSistRicAria"
        '
        'lblProgIsolamTer
        '
        resources.ApplyResources(Me.lblProgIsolamTer, "lblProgIsolamTer")
        Me.lblProgIsolamTer.Name = "lblProgIsolamTer"
        '
        'lblProgImpTer
        '
        resources.ApplyResources(Me.lblProgImpTer, "lblProgImpTer")
        Me.lblProgImpTer.Name = "lblProgImpTer"
        '
        'lblCommittente
        '
        resources.ApplyResources(Me.lblCommittente, "lblCommittente")
        Me.lblCommittente.Name = "lblCommittente"
        '
        'PanelDatiGenAsseverazione
        '
        Me.PanelDatiGenAsseverazione.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.ApriTimbro)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.CancellaTimbro)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.PictureBox1)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label12)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtPercorsoTimbro)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtEmail)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtCellulare)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtNumIscrAlbo)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtAlbo)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtResidenza)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtDataNascita)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtProvincia)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtNatoA)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtCFPiva)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.txtSottoscritto)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label11)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label10)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label9)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label8)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label7)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label6)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label5)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label4)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label3)
        Me.PanelDatiGenAsseverazione.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelDatiGenAsseverazione, "PanelDatiGenAsseverazione")
        Me.PanelDatiGenAsseverazione.Name = "PanelDatiGenAsseverazione"
        '
        'ApriTimbro
        '
        Me.ApriTimbro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ApriTimbro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ApriTimbro.Image = CType(resources.GetObject("ApriTimbro.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ApriTimbro, "ApriTimbro")
        Me.ApriTimbro.Name = "ApriTimbro"
        Me.ApriTimbro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'CancellaTimbro
        '
        Me.CancellaTimbro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.CancellaTimbro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.CancellaTimbro.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.CancellaTimbro, "CancellaTimbro")
        Me.CancellaTimbro.Name = "CancellaTimbro"
        Me.CancellaTimbro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtPercorsoTimbro
        '
        resources.ApplyResources(Me.txtPercorsoTimbro, "txtPercorsoTimbro")
        Me.txtPercorsoTimbro.Name = "txtPercorsoTimbro"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'txtCellulare
        '
        resources.ApplyResources(Me.txtCellulare, "txtCellulare")
        Me.txtCellulare.Name = "txtCellulare"
        '
        'txtNumIscrAlbo
        '
        resources.ApplyResources(Me.txtNumIscrAlbo, "txtNumIscrAlbo")
        Me.txtNumIscrAlbo.Name = "txtNumIscrAlbo"
        '
        'txtAlbo
        '
        resources.ApplyResources(Me.txtAlbo, "txtAlbo")
        Me.txtAlbo.Name = "txtAlbo"
        '
        'txtResidenza
        '
        resources.ApplyResources(Me.txtResidenza, "txtResidenza")
        Me.txtResidenza.Name = "txtResidenza"
        '
        'txtDataNascita
        '
        resources.ApplyResources(Me.txtDataNascita, "txtDataNascita")
        Me.txtDataNascita.Name = "txtDataNascita"
        '
        'txtProvincia
        '
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.Name = "txtProvincia"
        '
        'txtNatoA
        '
        resources.ApplyResources(Me.txtNatoA, "txtNatoA")
        Me.txtNatoA.Name = "txtNatoA"
        '
        'txtCFPiva
        '
        resources.ApplyResources(Me.txtCFPiva, "txtCFPiva")
        Me.txtCFPiva.Name = "txtCFPiva"
        '
        'txtSottoscritto
        '
        resources.ApplyResources(Me.txtSottoscritto, "txtSottoscritto")
        Me.txtSottoscritto.Name = "txtSottoscritto"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pagCapitoli
        '
        resources.ApplyResources(Me.pagCapitoli, "pagCapitoli")
        Me.pagCapitoli.AntiAlias = False
        Me.pagCapitoli.Controls.Add(Me.Panel2)
        Me.pagCapitoli.Name = "pagCapitoli"
        Me.pagCapitoli.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagCapitoli.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.pagCapitoli.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.LinkLabel7)
        Me.Panel2.Controls.Add(Me.lblDescrizioneCriterio)
        Me.Panel2.Controls.Add(Me.txtDescrizioneCriterio)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'LinkLabel7
        '
        resources.ApplyResources(Me.LinkLabel7, "LinkLabel7")
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.TabStop = True
        '
        'lblDescrizioneCriterio
        '
        resources.ApplyResources(Me.lblDescrizioneCriterio, "lblDescrizioneCriterio")
        Me.lblDescrizioneCriterio.Name = "lblDescrizioneCriterio"
        '
        'txtDescrizioneCriterio
        '
        resources.ApplyResources(Me.txtDescrizioneCriterio, "txtDescrizioneCriterio")
        Me.txtDescrizioneCriterio.Name = "txtDescrizioneCriterio"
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
        Me.PanelStampa.Controls.Add(Me.tblAllegati)
        Me.PanelStampa.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelStampa.Controls.Add(Me.ListBoxAllegatiAggiuntivi)
        Me.PanelStampa.Controls.Add(Me.LinkLabel2)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel3)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel2)
        Me.PanelStampa.Controls.Add(Me.LinkLabel1)
        Me.PanelStampa.Controls.Add(Me.LogicalLabel1)
        resources.ApplyResources(Me.PanelStampa, "PanelStampa")
        Me.PanelStampa.Name = "PanelStampa"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkBACS, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCopertina, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPremessa, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkInformazioniGenerali, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPrestazioneEnergetica, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkApprovvEnerg, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkQualitàAmbInt, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkSpecificheTecniche, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'chkBACS
        '
        resources.ApplyResources(Me.chkBACS, "chkBACS")
        Me.chkBACS.Name = "chkBACS"
        Me.chkBACS.UseVisualStyleBackColor = True
        '
        'chkCopertina
        '
        resources.ApplyResources(Me.chkCopertina, "chkCopertina")
        Me.chkCopertina.Name = "chkCopertina"
        Me.chkCopertina.UseVisualStyleBackColor = True
        '
        'chkPremessa
        '
        resources.ApplyResources(Me.chkPremessa, "chkPremessa")
        Me.chkPremessa.Name = "chkPremessa"
        Me.chkPremessa.UseVisualStyleBackColor = True
        '
        'chkInformazioniGenerali
        '
        resources.ApplyResources(Me.chkInformazioniGenerali, "chkInformazioniGenerali")
        Me.chkInformazioniGenerali.Name = "chkInformazioniGenerali"
        Me.chkInformazioniGenerali.UseVisualStyleBackColor = True
        '
        'chkPrestazioneEnergetica
        '
        resources.ApplyResources(Me.chkPrestazioneEnergetica, "chkPrestazioneEnergetica")
        Me.chkPrestazioneEnergetica.Name = "chkPrestazioneEnergetica"
        Me.chkPrestazioneEnergetica.UseVisualStyleBackColor = True
        '
        'chkApprovvEnerg
        '
        resources.ApplyResources(Me.chkApprovvEnerg, "chkApprovvEnerg")
        Me.chkApprovvEnerg.Name = "chkApprovvEnerg"
        Me.chkApprovvEnerg.UseVisualStyleBackColor = True
        '
        'chkQualitàAmbInt
        '
        resources.ApplyResources(Me.chkQualitàAmbInt, "chkQualitàAmbInt")
        Me.chkQualitàAmbInt.Name = "chkQualitàAmbInt"
        Me.chkQualitàAmbInt.UseVisualStyleBackColor = True
        '
        'chkSpecificheTecniche
        '
        resources.ApplyResources(Me.chkSpecificheTecniche, "chkSpecificheTecniche")
        Me.chkSpecificheTecniche.Name = "chkSpecificheTecniche"
        Me.chkSpecificheTecniche.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LinkLabel3)
        Me.Panel5.Controls.Add(Me.LinkLabel4)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'tblAllegati
        '
        resources.ApplyResources(Me.tblAllegati, "tblAllegati")
        Me.tblAllegati.Controls.Add(Me.chkAllTop, 0, 10)
        Me.tblAllegati.Controls.Add(Me.Panel4, 0, 11)
        Me.tblAllegati.Controls.Add(Me.chkAllStruttOpache, 0, 0)
        Me.tblAllegati.Controls.Add(Me.chkAllSerramenti, 0, 1)
        Me.tblAllegati.Controls.Add(Me.chkAllVetri, 0, 2)
        Me.tblAllegati.Controls.Add(Me.chkAllStruttVerTer, 0, 3)
        Me.tblAllegati.Controls.Add(Me.chkAllPontiTer, 0, 4)
        Me.tblAllegati.Controls.Add(Me.chkAllPontiTerMuff, 0, 5)
        Me.tblAllegati.Controls.Add(Me.chkAllIllNaturale, 0, 6)
        Me.tblAllegati.Controls.Add(Me.chkAllComAcust, 0, 7)
        Me.tblAllegati.Controls.Add(Me.chkAllSpecTecCompEd, 0, 8)
        Me.tblAllegati.Controls.Add(Me.chkAllSpecTecMateriali, 0, 9)
        Me.tblAllegati.Name = "tblAllegati"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LinkLabel6)
        Me.Panel4.Controls.Add(Me.LinkLabel5)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'LinkLabel5
        '
        resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabStop = True
        '
        'chkAllStruttOpache
        '
        resources.ApplyResources(Me.chkAllStruttOpache, "chkAllStruttOpache")
        Me.chkAllStruttOpache.Name = "chkAllStruttOpache"
        Me.chkAllStruttOpache.UseVisualStyleBackColor = True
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
        'chkAllStruttVerTer
        '
        resources.ApplyResources(Me.chkAllStruttVerTer, "chkAllStruttVerTer")
        Me.chkAllStruttVerTer.Name = "chkAllStruttVerTer"
        Me.chkAllStruttVerTer.UseVisualStyleBackColor = True
        '
        'chkAllPontiTer
        '
        resources.ApplyResources(Me.chkAllPontiTer, "chkAllPontiTer")
        Me.chkAllPontiTer.Name = "chkAllPontiTer"
        Me.chkAllPontiTer.UseVisualStyleBackColor = True
        '
        'chkAllPontiTerMuff
        '
        resources.ApplyResources(Me.chkAllPontiTerMuff, "chkAllPontiTerMuff")
        Me.chkAllPontiTerMuff.Name = "chkAllPontiTerMuff"
        Me.chkAllPontiTerMuff.UseVisualStyleBackColor = True
        '
        'chkAllIllNaturale
        '
        resources.ApplyResources(Me.chkAllIllNaturale, "chkAllIllNaturale")
        Me.chkAllIllNaturale.Name = "chkAllIllNaturale"
        Me.chkAllIllNaturale.UseVisualStyleBackColor = True
        '
        'chkAllComAcust
        '
        resources.ApplyResources(Me.chkAllComAcust, "chkAllComAcust")
        Me.chkAllComAcust.Name = "chkAllComAcust"
        Me.chkAllComAcust.UseVisualStyleBackColor = True
        '
        'chkAllSpecTecCompEd
        '
        resources.ApplyResources(Me.chkAllSpecTecCompEd, "chkAllSpecTecCompEd")
        Me.chkAllSpecTecCompEd.Name = "chkAllSpecTecCompEd"
        Me.chkAllSpecTecCompEd.UseVisualStyleBackColor = True
        '
        'chkAllSpecTecMateriali
        '
        resources.ApplyResources(Me.chkAllSpecTecMateriali, "chkAllSpecTecMateriali")
        Me.chkAllSpecTecMateriali.Name = "chkAllSpecTecMateriali"
        Me.chkAllSpecTecMateriali.UseVisualStyleBackColor = True
        '
        'ListBoxAllegatiAggiuntivi
        '
        Me.ListBoxAllegatiAggiuntivi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBoxAllegatiAggiuntivi.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxAllegatiAggiuntivi, "ListBoxAllegatiAggiuntivi")
        Me.ListBoxAllegatiAggiuntivi.Name = "ListBoxAllegatiAggiuntivi"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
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
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LogicalLabel1
        '
        resources.ApplyResources(Me.LogicalLabel1, "LogicalLabel1")
        Me.LogicalLabel1.Name = "LogicalLabel1"
        '
        'chkAllTop
        '
        resources.ApplyResources(Me.chkAllTop, "chkAllTop")
        Me.chkAllTop.Name = "chkAllTop"
        Me.chkAllTop.UseVisualStyleBackColor = True
        '
        'frmStampaCAM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStampaCAM"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Wizard1.ResumeLayout(False)
        Me.pagDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelDatiGenAsseverazione.ResumeLayout(False)
        Me.PanelDatiGenAsseverazione.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagCapitoli.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pagStampa.ResumeLayout(False)
        Me.PanelStampa.ResumeLayout(False)
        Me.PanelStampa.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tblAllegati.ResumeLayout(False)
        Me.tblAllegati.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
