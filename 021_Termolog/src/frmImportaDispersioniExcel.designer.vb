Imports Syncfusion.Windows.Forms.Grid

Partial Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDispersioniExcel))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMolt = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbErrore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbLettura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbRip = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_Colonne = New System.Windows.Forms.Panel()
        Me.lblAnno = New System.Windows.Forms.Label()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtSpessoreMedioMuri = New System.Windows.Forms.TextBox()
        Me.lblSpessoreMedioMuri = New System.Windows.Forms.Label()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblColore = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.cmbU = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblH = New System.Windows.Forms.Label()
        Me.cmbH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbNumero = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.lblStruttura = New System.Windows.Forms.Label()
        Me.cmbStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblSuperficie = New System.Windows.Forms.Label()
        Me.cmbSuperficie = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.cmbOrentamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAltezza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbBase = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbArea = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblVerso = New System.Windows.Forms.Label()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblAltezza = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.lblZona = New System.Windows.Forms.Label()
        Me.gridDispersioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_1_Titolo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TipImporta = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.btnZoomMeno = New System.Windows.Forms.Button()
        Me.btnZoomPiu = New System.Windows.Forms.Button()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.lblnomefile = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.Grid_strutture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel_Colonne.SuspendLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1_Titolo.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TipImporta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LinkLabel1)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.cmbMolt)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.cmbErrore)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.cmbLettura)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.cmbRip)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbMolt
        '
        Me.cmbMolt.DisplayMember = "Text"
        Me.cmbMolt.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMolt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMolt.ForeColor = System.Drawing.Color.Black
        Me.cmbMolt.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMolt, "cmbMolt")
        Me.cmbMolt.Name = "cmbMolt"
        Me.cmbMolt.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbErrore
        '
        Me.cmbErrore.DisplayMember = "Text"
        Me.cmbErrore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbErrore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbErrore.ForeColor = System.Drawing.Color.Black
        Me.cmbErrore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbErrore, "cmbErrore")
        Me.cmbErrore.Name = "cmbErrore"
        Me.cmbErrore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbLettura
        '
        Me.cmbLettura.DisplayMember = "Text"
        Me.cmbLettura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLettura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLettura.ForeColor = System.Drawing.Color.Black
        Me.cmbLettura.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLettura, "cmbLettura")
        Me.cmbLettura.Name = "cmbLettura"
        Me.cmbLettura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbRip
        '
        Me.cmbRip.DisplayMember = "Text"
        Me.cmbRip.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip.ForeColor = System.Drawing.Color.Black
        Me.cmbRip.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRip, "cmbRip")
        Me.cmbRip.Name = "cmbRip"
        Me.cmbRip.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'Panel_Colonne
        '
        Me.Panel_Colonne.BackColor = System.Drawing.Color.White
        Me.Panel_Colonne.Controls.Add(Me.lblAnno)
        Me.Panel_Colonne.Controls.Add(Me.cmbAnno)
        Me.Panel_Colonne.Controls.Add(Me.txtSpessoreMedioMuri)
        Me.Panel_Colonne.Controls.Add(Me.lblSpessoreMedioMuri)
        Me.Panel_Colonne.Controls.Add(Me.cmbColore)
        Me.Panel_Colonne.Controls.Add(Me.lblColore)
        Me.Panel_Colonne.Controls.Add(Me.lblU)
        Me.Panel_Colonne.Controls.Add(Me.cmbU)
        Me.Panel_Colonne.Controls.Add(Me.lblUI)
        Me.Panel_Colonne.Controls.Add(Me.cmbUI)
        Me.Panel_Colonne.Controls.Add(Me.lblH)
        Me.Panel_Colonne.Controls.Add(Me.cmbH)
        Me.Panel_Colonne.Controls.Add(Me.cmbNumero)
        Me.Panel_Colonne.Controls.Add(Me.lblNumero)
        Me.Panel_Colonne.Controls.Add(Me.lblStruttura)
        Me.Panel_Colonne.Controls.Add(Me.cmbStruttura)
        Me.Panel_Colonne.Controls.Add(Me.chkSaltaPrimaRiga)
        Me.Panel_Colonne.Controls.Add(Me.lblSuperficie)
        Me.Panel_Colonne.Controls.Add(Me.cmbSuperficie)
        Me.Panel_Colonne.Controls.Add(Me.lblOrientamento)
        Me.Panel_Colonne.Controls.Add(Me.cmbOrentamento)
        Me.Panel_Colonne.Controls.Add(Me.cmbAltezza)
        Me.Panel_Colonne.Controls.Add(Me.cmbVerso)
        Me.Panel_Colonne.Controls.Add(Me.cmbBase)
        Me.Panel_Colonne.Controls.Add(Me.cmbArea)
        Me.Panel_Colonne.Controls.Add(Me.cmbZona)
        Me.Panel_Colonne.Controls.Add(Me.cmbLocale)
        Me.Panel_Colonne.Controls.Add(Me.lblVerso)
        Me.Panel_Colonne.Controls.Add(Me.lblBase)
        Me.Panel_Colonne.Controls.Add(Me.lblAltezza)
        Me.Panel_Colonne.Controls.Add(Me.lblArea)
        Me.Panel_Colonne.Controls.Add(Me.lblLocale)
        Me.Panel_Colonne.Controls.Add(Me.lblZona)
        resources.ApplyResources(Me.Panel_Colonne, "Panel_Colonne")
        Me.Panel_Colonne.Name = "Panel_Colonne"
        '
        'lblAnno
        '
        resources.ApplyResources(Me.lblAnno, "lblAnno")
        Me.lblAnno.Name = "lblAnno"
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtSpessoreMedioMuri
        '
        resources.ApplyResources(Me.txtSpessoreMedioMuri, "txtSpessoreMedioMuri")
        Me.txtSpessoreMedioMuri.Name = "txtSpessoreMedioMuri"
        '
        'lblSpessoreMedioMuri
        '
        resources.ApplyResources(Me.lblSpessoreMedioMuri, "lblSpessoreMedioMuri")
        Me.lblSpessoreMedioMuri.Name = "lblSpessoreMedioMuri"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblColore
        '
        resources.ApplyResources(Me.lblColore, "lblColore")
        Me.lblColore.Name = "lblColore"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'cmbU
        '
        Me.cmbU.DisplayMember = "Text"
        Me.cmbU.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbU.ForeColor = System.Drawing.Color.Black
        Me.cmbU.FormattingEnabled = True
        resources.ApplyResources(Me.cmbU, "cmbU")
        Me.cmbU.Name = "cmbU"
        Me.cmbU.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblH
        '
        resources.ApplyResources(Me.lblH, "lblH")
        Me.lblH.Name = "lblH"
        '
        'cmbH
        '
        Me.cmbH.DisplayMember = "Text"
        Me.cmbH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH.ForeColor = System.Drawing.Color.Black
        Me.cmbH.FormattingEnabled = True
        resources.ApplyResources(Me.cmbH, "cmbH")
        Me.cmbH.Name = "cmbH"
        Me.cmbH.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbNumero
        '
        Me.cmbNumero.DisplayMember = "Text"
        Me.cmbNumero.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNumero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumero.ForeColor = System.Drawing.Color.Black
        Me.cmbNumero.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNumero, "cmbNumero")
        Me.cmbNumero.Name = "cmbNumero"
        Me.cmbNumero.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblNumero
        '
        resources.ApplyResources(Me.lblNumero, "lblNumero")
        Me.lblNumero.Name = "lblNumero"
        '
        'lblStruttura
        '
        resources.ApplyResources(Me.lblStruttura, "lblStruttura")
        Me.lblStruttura.Name = "lblStruttura"
        '
        'cmbStruttura
        '
        Me.cmbStruttura.DisplayMember = "Text"
        Me.cmbStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStruttura, "cmbStruttura")
        Me.cmbStruttura.Name = "cmbStruttura"
        Me.cmbStruttura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkSaltaPrimaRiga
        '
        resources.ApplyResources(Me.chkSaltaPrimaRiga, "chkSaltaPrimaRiga")
        Me.chkSaltaPrimaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSaltaPrimaRiga.Checked = True
        Me.chkSaltaPrimaRiga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaltaPrimaRiga.CheckValue = "Y"
        Me.chkSaltaPrimaRiga.Name = "chkSaltaPrimaRiga"
        Me.chkSaltaPrimaRiga.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblSuperficie
        '
        resources.ApplyResources(Me.lblSuperficie, "lblSuperficie")
        Me.lblSuperficie.Name = "lblSuperficie"
        '
        'cmbSuperficie
        '
        Me.cmbSuperficie.DisplayMember = "Text"
        Me.cmbSuperficie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSuperficie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuperficie.ForeColor = System.Drawing.Color.Black
        Me.cmbSuperficie.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSuperficie, "cmbSuperficie")
        Me.cmbSuperficie.Name = "cmbSuperficie"
        Me.cmbSuperficie.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblOrientamento
        '
        resources.ApplyResources(Me.lblOrientamento, "lblOrientamento")
        Me.lblOrientamento.Name = "lblOrientamento"
        '
        'cmbOrentamento
        '
        Me.cmbOrentamento.DisplayMember = "Text"
        Me.cmbOrentamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrentamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrentamento.ForeColor = System.Drawing.Color.Black
        Me.cmbOrentamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOrentamento, "cmbOrentamento")
        Me.cmbOrentamento.Name = "cmbOrentamento"
        Me.cmbOrentamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbAltezza
        '
        Me.cmbAltezza.DisplayMember = "Text"
        Me.cmbAltezza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAltezza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAltezza.ForeColor = System.Drawing.Color.Black
        Me.cmbAltezza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAltezza, "cmbAltezza")
        Me.cmbAltezza.Name = "cmbAltezza"
        Me.cmbAltezza.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbVerso
        '
        Me.cmbVerso.DisplayMember = "Text"
        Me.cmbVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbVerso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbVerso, "cmbVerso")
        Me.cmbVerso.Name = "cmbVerso"
        Me.cmbVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbBase
        '
        Me.cmbBase.DisplayMember = "Text"
        Me.cmbBase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBase.ForeColor = System.Drawing.Color.Black
        Me.cmbBase.FormattingEnabled = True
        resources.ApplyResources(Me.cmbBase, "cmbBase")
        Me.cmbBase.Name = "cmbBase"
        Me.cmbBase.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbArea
        '
        Me.cmbArea.DisplayMember = "Text"
        Me.cmbArea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea.ForeColor = System.Drawing.Color.Black
        Me.cmbArea.FormattingEnabled = True
        resources.ApplyResources(Me.cmbArea, "cmbArea")
        Me.cmbArea.Name = "cmbArea"
        Me.cmbArea.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbZona
        '
        Me.cmbZona.DisplayMember = "Text"
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.Name = "cmbZona"
        Me.cmbZona.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbLocale
        '
        Me.cmbLocale.DisplayMember = "Text"
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLocale, "cmbLocale")
        Me.cmbLocale.Name = "cmbLocale"
        Me.cmbLocale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblVerso
        '
        resources.ApplyResources(Me.lblVerso, "lblVerso")
        Me.lblVerso.Name = "lblVerso"
        '
        'lblBase
        '
        resources.ApplyResources(Me.lblBase, "lblBase")
        Me.lblBase.Name = "lblBase"
        '
        'lblAltezza
        '
        resources.ApplyResources(Me.lblAltezza, "lblAltezza")
        Me.lblAltezza.Name = "lblAltezza"
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Name = "lblArea"
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.Name = "lblLocale"
        '
        'lblZona
        '
        resources.ApplyResources(Me.lblZona, "lblZona")
        Me.lblZona.Name = "lblZona"
        '
        'gridDispersioni
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = CType(0, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = CType(2, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        Me.gridDispersioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridDispersioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridDispersioni.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        resources.ApplyResources(Me.gridDispersioni, "gridDispersioni")
        Me.gridDispersioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDispersioni.Name = "gridDispersioni"
        Me.gridDispersioni.Properties.ColHeaders = False
        Me.gridDispersioni.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridDispersioni.Properties.RowHeaders = False
        Me.gridDispersioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridDispersioni.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridDispersioni.ShowColumnHeaders = False
        Me.gridDispersioni.ShowRowHeaders = False
        Me.gridDispersioni.SmartSizeBox = False
        Me.gridDispersioni.UseRightToLeftCompatibleTextBox = True
        '
        'Panel_1_Titolo
        '
        Me.Panel_1_Titolo.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel_1_Titolo, "Panel_1_Titolo")
        Me.Panel_1_Titolo.Name = "Panel_1_Titolo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel_1
        '
        resources.ApplyResources(Me.Panel_1, "Panel_1")
        Me.Panel_1.BackColor = System.Drawing.Color.White
        Me.Panel_1.Controls.Add(Me.PanelWait)
        Me.Panel_1.Controls.Add(Me.PanelGrid)
        Me.Panel_1.Controls.Add(Me.Panel_1_Titolo)
        Me.Panel_1.Name = "Panel_1"
        '
        'PanelWait
        '
        Me.PanelWait.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridDispersioni)
        resources.ApplyResources(Me.PanelGrid, "PanelGrid")
        Me.PanelGrid.Name = "PanelGrid"
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.White
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = CType(6, DevComponents.DotNetBar.eStyleBorderType)
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = CType(1, DevComponents.DotNetBar.eStyleTextAlignment)
        Me.Wizard1.FooterStyle.TextColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Tahoma", 8.25F)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = CType(6, DevComponents.DotNetBar.eStyleBorderType)
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = CType(1, DevComponents.DotNetBar.eStyleTextAlignment)
        Me.Wizard1.HeaderStyle.TextColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage3, Me.WizardPage2})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.Panel2)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.TipImporta)
        Me.Panel2.Controls.Add(Me.txtZoom)
        Me.Panel2.Controls.Add(Me.btnZoomMeno)
        Me.Panel2.Controls.Add(Me.btnZoomPiu)
        Me.Panel2.Controls.Add(Me.LinkLabel3)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.Panel_1)
        Me.Panel2.Controls.Add(Me.lblnomefile)
        Me.Panel2.Controls.Add(Me.lblFile)
        Me.Panel2.Controls.Add(Me.btnSfoglia)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TipImporta
        '
        Me.TipImporta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipImporta, "TipImporta")
        Me.TipImporta.Name = "TipImporta"
        Me.TipImporta.TabStop = False
        '
        'txtZoom
        '
        resources.ApplyResources(Me.txtZoom, "txtZoom")
        Me.txtZoom.Name = "txtZoom"
        '
        'btnZoomMeno
        '
        resources.ApplyResources(Me.btnZoomMeno, "btnZoomMeno")
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.UseVisualStyleBackColor = True
        '
        'btnZoomPiu
        '
        resources.ApplyResources(Me.btnZoomPiu, "btnZoomPiu")
        Me.btnZoomPiu.Name = "btnZoomPiu"
        Me.btnZoomPiu.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'lblnomefile
        '
        resources.ApplyResources(Me.lblnomefile, "lblnomefile")
        Me.lblnomefile.ForeColor = System.Drawing.Color.Gray
        Me.lblnomefile.Name = "lblnomefile"
        '
        'lblFile
        '
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.Name = "lblFile"
        '
        'btnSfoglia
        '
        resources.ApplyResources(Me.btnSfoglia, "btnSfoglia")
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.Panel_Colonne)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.Grid_strutture)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Style.BackColor = System.Drawing.Color.White
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Grid_strutture
        '
        Me.Grid_strutture.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.Grid_strutture.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = CType(0, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = CType(2, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        Me.Grid_strutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.Grid_strutture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Grid_strutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_strutture.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_strutture.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.Grid_strutture.DefaultRowHeight = 18
        Me.Grid_strutture.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.Grid_strutture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_strutture.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.Grid_strutture.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        resources.ApplyResources(Me.Grid_strutture, "Grid_strutture")
        Me.Grid_strutture.Name = "Grid_strutture"
        Me.Grid_strutture.OptimizeInsertRemoveCells = True
        Me.Grid_strutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_strutture.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.Grid_strutture.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid_strutture.SmartSizeBox = False
        Me.Grid_strutture.ThemeName = "Office2007Silver"
        Me.Grid_strutture.ThemesEnabled = True
        Me.Grid_strutture.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'GridControl1
        '
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = CType(0, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = CType(2, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.GridControl1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Properties.ColHeaders = False
        Me.GridControl1.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.GridControl1.Properties.RowHeaders = False
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridControl1.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridControl1.ShowColumnHeaders = False
        Me.GridControl1.ShowRowHeaders = False
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        '
        'frmImportaDispersioniExcel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.GridControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaDispersioniExcel"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_Colonne.ResumeLayout(False)
        Me.Panel_Colonne.PerformLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1_Titolo.ResumeLayout(False)
        Me.Panel_1_Titolo.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TipImporta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        CType(Me.Grid_strutture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel5 As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label10 As Label
    Friend WithEvents cmbMolt As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbErrore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbLettura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbRip As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel_Colonne As Panel
    Friend WithEvents lblAnno As Label
    Friend WithEvents cmbAnno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtSpessoreMedioMuri As TextBox
    Friend WithEvents lblSpessoreMedioMuri As Label
    Friend WithEvents cmbColore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblColore As Label
    Friend WithEvents lblU As Label
    Friend WithEvents cmbU As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblH As Label
    Friend WithEvents cmbH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbNumero As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblNumero As Label
    Friend WithEvents lblStruttura As Label
    Friend WithEvents cmbStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblSuperficie As Label
    Friend WithEvents cmbSuperficie As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblOrientamento As Label
    Friend WithEvents cmbOrentamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAltezza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbBase As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbArea As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblVerso As Label
    Friend WithEvents lblBase As Label
    Friend WithEvents lblAltezza As Label
    Friend WithEvents lblArea As Label
    Friend WithEvents lblLocale As Label
    Friend WithEvents lblZona As Label
    Friend WithEvents gridDispersioni As GridControl
    Friend WithEvents Panel_1_Titolo As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel_1 As Panel
    Friend WithEvents PanelWait As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents PanelGrid As Panel
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TipImporta As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtZoom As TextBox
    Friend WithEvents btnZoomMeno As Button
    Friend WithEvents btnZoomPiu As Button
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents lblnomefile As Label
    Friend WithEvents lblFile As Label
    Friend WithEvents btnSfoglia As Button
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Grid_strutture As GridControl
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GridControl1 As GridControl
End Class
