Partial Class frmImpostazioniGenerali
    Inherits RensaTra.LogicalForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpostazioniGenerali))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_FormattazioneCalcolo = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.Panel()
        Me.chkCalcoloRapido = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkImportaAnagrafiche = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbUMEner = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.chkCENED2_FintoMisto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCENED2_avvioSilente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCENED2_Debug = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelSfogliaCompressioneArchivio = New System.Windows.Forms.LinkLabel()
        Me.lblPathProgetti = New System.Windows.Forms.Label()
        Me.LinkLabelSfogliaSincronizzazioni = New System.Windows.Forms.LinkLabel()
        Me.lblPathCompressioneArchivio = New System.Windows.Forms.Label()
        Me.LinkLabelSfogliaProgetti = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabelSfogliaBackup = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPathBackup = New System.Windows.Forms.Label()
        Me.lblPathSincronizzazione = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.chkAbilitaTXT = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbFormat_CapacitaTermica = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Potenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Epi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_L = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Volume = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Densita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Area = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_U = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_R = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFormat_Spessore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabPage_CAD = New System.Windows.Forms.TabPage()
        Me.cmbIG_FinProp = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.chkZone_IG = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkZone_Fast = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chk3D_Accelerazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk3D_Direct3D = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWizard_L10 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabPage_Stampa = New System.Windows.Forms.TabPage()
        Me.NumericUpDownAPECOnv = New System.Windows.Forms.NumericUpDown()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.chkAPeConvenevlarix = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkImmagini3D = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.lblStileStampe = New System.Windows.Forms.Label()
        Me.cmbStampa_Stile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkStampa_Thumbs = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbStampa_FogliDiCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPageAccount = New System.Windows.Forms.TabPage()
        Me.chkRicordaLogin = New System.Windows.Forms.CheckBox()
        Me.chkTeamSystem = New System.Windows.Forms.CheckBox()
        Me.Label41CiC = New System.Windows.Forms.Label()
        Me.txtCIC_licenza = New System.Windows.Forms.TextBox()
        Me.txtCIC_password = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label39CiC = New System.Windows.Forms.Label()
        Me.txtCIC_email = New System.Windows.Forms.TextBox()
        Me.Label40CiC = New System.Windows.Forms.Label()
        Me.LabelXCiC = New DevComponents.DotNetBar.LabelX()
        Me.ProgressBarCloud = New System.Windows.Forms.ProgressBar()
        Me.PanelProxy = New System.Windows.Forms.Panel()
        Me.ProgressBarProxy = New System.Windows.Forms.ProgressBar()
        Me.btnVerificaProxy = New System.Windows.Forms.Button()
        Me.txtPwdProxy = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtUsrProxy = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtPorta = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtIndProxy = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.btnVerificaCloud = New System.Windows.Forms.Button()
        Me.LinkLabelCloud = New System.Windows.Forms.LinkLabel()
        Me.chkProxy = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnRiattivaGuide = New System.Windows.Forms.Button()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.TabPageAutosave = New System.Windows.Forms.TabPage()
        Me.lblAutosave3 = New DevComponents.DotNetBar.LabelX()
        Me.lblAutosave2 = New DevComponents.DotNetBar.LabelX()
        Me.txtAutoSaveMinuti = New System.Windows.Forms.NumericUpDown()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.lblAutosave1 = New DevComponents.DotNetBar.LabelX()
        Me.chkAutoSaveNAS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAutosave = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtStrutture_vetri_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Vetri_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtStrutture_Cassonetti_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Porte_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Coperture_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Soffitti_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Pavimenti_nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Pareti_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Serramenti_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Cassonetti_Codici = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtStrutture_Porte_Codici = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtStrutture_Coperture_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtStrutture_Soffitti_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtStrutture_Pavimenti_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtStrutture_Pareti_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtStrutture_Serramenti_Codice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.btnArchivi_Ottimizza = New DevComponents.DotNetBar.ButtonX()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnArchivi_Backup = New DevComponents.DotNetBar.ButtonX()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_FormattazioneCalcolo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage_CAD.SuspendLayout()
        Me.TabPage_Stampa.SuspendLayout()
        CType(Me.NumericUpDownAPECOnv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAccount.SuspendLayout()
        Me.PanelProxy.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPageAutosave.SuspendLayout()
        CType(Me.txtAutoSaveMinuti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage_FormattazioneCalcolo)
        Me.TabControl1.Controls.Add(Me.TabPage_CAD)
        Me.TabControl1.Controls.Add(Me.TabPage_Stampa)
        Me.TabControl1.Controls.Add(Me.TabPageAccount)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPageAutosave)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage_FormattazioneCalcolo
        '
        Me.TabPage_FormattazioneCalcolo.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage_FormattazioneCalcolo, "TabPage_FormattazioneCalcolo")
        Me.TabPage_FormattazioneCalcolo.Name = "TabPage_FormattazioneCalcolo"
        Me.TabPage_FormattazioneCalcolo.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.chkCalcoloRapido)
        Me.GroupBox1.Controls.Add(Me.chkImportaAnagrafiche)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.cmbUMEner)
        Me.GroupBox1.Controls.Add(Me.LabelX9)
        Me.GroupBox1.Controls.Add(Me.chkCENED2_FintoMisto)
        Me.GroupBox1.Controls.Add(Me.chkCENED2_avvioSilente)
        Me.GroupBox1.Controls.Add(Me.chkCENED2_Debug)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Controls.Add(Me.LabelX6)
        Me.GroupBox1.Controls.Add(Me.LabelX5)
        Me.GroupBox1.Controls.Add(Me.LabelX4)
        Me.GroupBox1.Controls.Add(Me.chkAbilitaTXT)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_CapacitaTermica)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Potenza)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Epi)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_L)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Volume)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Densita)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Area)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_U)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_R)
        Me.GroupBox1.Controls.Add(Me.cmbFormat_Spessore)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'chkCalcoloRapido
        '
        resources.ApplyResources(Me.chkCalcoloRapido, "chkCalcoloRapido")
        '
        '
        '
        Me.chkCalcoloRapido.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCalcoloRapido.Name = "chkCalcoloRapido"
        Me.chkCalcoloRapido.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkImportaAnagrafiche
        '
        resources.ApplyResources(Me.chkImportaAnagrafiche, "chkImportaAnagrafiche")
        '
        '
        '
        Me.chkImportaAnagrafiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImportaAnagrafiche.Name = "chkImportaAnagrafiche"
        Me.chkImportaAnagrafiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'cmbUMEner
        '
        Me.cmbUMEner.DisplayMember = "Text"
        Me.cmbUMEner.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbUMEner, "cmbUMEner")
        Me.cmbUMEner.ForeColor = System.Drawing.Color.Black
        Me.cmbUMEner.FormattingEnabled = True
        Me.cmbUMEner.Name = "cmbUMEner"
        Me.cmbUMEner.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX9
        '
        '
        '
        '
        Me.LabelX9.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX9.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX9.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX9, "LabelX9")
        Me.LabelX9.ForeColor = System.Drawing.Color.Gray
        Me.LabelX9.Name = "LabelX9"
        '
        'chkCENED2_FintoMisto
        '
        resources.ApplyResources(Me.chkCENED2_FintoMisto, "chkCENED2_FintoMisto")
        '
        '
        '
        Me.chkCENED2_FintoMisto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCENED2_FintoMisto.Name = "chkCENED2_FintoMisto"
        Me.chkCENED2_FintoMisto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkCENED2_FintoMisto, resources.GetString("chkCENED2_FintoMisto.ToolTip"))
        '
        'chkCENED2_avvioSilente
        '
        resources.ApplyResources(Me.chkCENED2_avvioSilente, "chkCENED2_avvioSilente")
        '
        '
        '
        Me.chkCENED2_avvioSilente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCENED2_avvioSilente.Name = "chkCENED2_avvioSilente"
        Me.chkCENED2_avvioSilente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkCENED2_avvioSilente, resources.GetString("chkCENED2_avvioSilente.ToolTip"))
        '
        'chkCENED2_Debug
        '
        resources.ApplyResources(Me.chkCENED2_Debug, "chkCENED2_Debug")
        '
        '
        '
        Me.chkCENED2_Debug.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCENED2_Debug.Name = "chkCENED2_Debug"
        Me.chkCENED2_Debug.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel7, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelSfogliaCompressioneArchivio, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPathProgetti, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelSfogliaSincronizzazioni, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPathCompressioneArchivio, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelSfogliaProgetti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelSfogliaBackup, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel6, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPathBackup, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPathSincronizzazione, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LinkLabel7
        '
        resources.ApplyResources(Me.LinkLabel7, "LinkLabel7")
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.TabStop = True
        '
        'LinkLabelSfogliaCompressioneArchivio
        '
        resources.ApplyResources(Me.LinkLabelSfogliaCompressioneArchivio, "LinkLabelSfogliaCompressioneArchivio")
        Me.LinkLabelSfogliaCompressioneArchivio.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSfogliaCompressioneArchivio.Name = "LinkLabelSfogliaCompressioneArchivio"
        Me.LinkLabelSfogliaCompressioneArchivio.TabStop = True
        '
        'lblPathProgetti
        '
        resources.ApplyResources(Me.lblPathProgetti, "lblPathProgetti")
        Me.lblPathProgetti.AutoEllipsis = True
        Me.lblPathProgetti.BackColor = System.Drawing.Color.White
        Me.lblPathProgetti.ForeColor = System.Drawing.Color.Black
        Me.lblPathProgetti.Name = "lblPathProgetti"
        '
        'LinkLabelSfogliaSincronizzazioni
        '
        resources.ApplyResources(Me.LinkLabelSfogliaSincronizzazioni, "LinkLabelSfogliaSincronizzazioni")
        Me.LinkLabelSfogliaSincronizzazioni.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSfogliaSincronizzazioni.Name = "LinkLabelSfogliaSincronizzazioni"
        Me.LinkLabelSfogliaSincronizzazioni.TabStop = True
        '
        'lblPathCompressioneArchivio
        '
        resources.ApplyResources(Me.lblPathCompressioneArchivio, "lblPathCompressioneArchivio")
        Me.lblPathCompressioneArchivio.AutoEllipsis = True
        Me.lblPathCompressioneArchivio.BackColor = System.Drawing.Color.White
        Me.lblPathCompressioneArchivio.ForeColor = System.Drawing.Color.Black
        Me.lblPathCompressioneArchivio.Name = "lblPathCompressioneArchivio"
        '
        'LinkLabelSfogliaProgetti
        '
        resources.ApplyResources(Me.LinkLabelSfogliaProgetti, "LinkLabelSfogliaProgetti")
        Me.LinkLabelSfogliaProgetti.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSfogliaProgetti.Name = "LinkLabelSfogliaProgetti"
        Me.LinkLabelSfogliaProgetti.TabStop = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Name = "Label4"
        '
        'LinkLabelSfogliaBackup
        '
        resources.ApplyResources(Me.LinkLabelSfogliaBackup, "LinkLabelSfogliaBackup")
        Me.LinkLabelSfogliaBackup.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSfogliaBackup.Name = "LinkLabelSfogliaBackup"
        Me.LinkLabelSfogliaBackup.TabStop = True
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'lblPathBackup
        '
        resources.ApplyResources(Me.lblPathBackup, "lblPathBackup")
        Me.lblPathBackup.AutoEllipsis = True
        Me.lblPathBackup.BackColor = System.Drawing.Color.White
        Me.lblPathBackup.ForeColor = System.Drawing.Color.Black
        Me.lblPathBackup.Name = "lblPathBackup"
        '
        'lblPathSincronizzazione
        '
        resources.ApplyResources(Me.lblPathSincronizzazione, "lblPathSincronizzazione")
        Me.lblPathSincronizzazione.AutoEllipsis = True
        Me.lblPathSincronizzazione.BackColor = System.Drawing.Color.White
        Me.lblPathSincronizzazione.ForeColor = System.Drawing.Color.Black
        Me.lblPathSincronizzazione.Name = "lblPathSincronizzazione"
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Name = "Label3"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Name = "Label27"
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX6.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX6, "LabelX6")
        Me.LabelX6.ForeColor = System.Drawing.Color.Gray
        Me.LabelX6.Name = "LabelX6"
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX5.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX5, "LabelX5")
        Me.LabelX5.ForeColor = System.Drawing.Color.Gray
        Me.LabelX5.Name = "LabelX5"
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX4.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX4.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX4, "LabelX4")
        Me.LabelX4.ForeColor = System.Drawing.Color.Gray
        Me.LabelX4.Name = "LabelX4"
        '
        'chkAbilitaTXT
        '
        resources.ApplyResources(Me.chkAbilitaTXT, "chkAbilitaTXT")
        '
        '
        '
        Me.chkAbilitaTXT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAbilitaTXT.Name = "chkAbilitaTXT"
        Me.chkAbilitaTXT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbFormat_CapacitaTermica
        '
        Me.cmbFormat_CapacitaTermica.DisplayMember = "Text"
        Me.cmbFormat_CapacitaTermica.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_CapacitaTermica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_CapacitaTermica, "cmbFormat_CapacitaTermica")
        Me.cmbFormat_CapacitaTermica.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_CapacitaTermica.FormattingEnabled = True
        Me.cmbFormat_CapacitaTermica.Name = "cmbFormat_CapacitaTermica"
        Me.cmbFormat_CapacitaTermica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Potenza
        '
        Me.cmbFormat_Potenza.DisplayMember = "Text"
        Me.cmbFormat_Potenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Potenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Potenza, "cmbFormat_Potenza")
        Me.cmbFormat_Potenza.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Potenza.FormattingEnabled = True
        Me.cmbFormat_Potenza.Name = "cmbFormat_Potenza"
        Me.cmbFormat_Potenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Epi
        '
        Me.cmbFormat_Epi.DisplayMember = "Text"
        Me.cmbFormat_Epi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Epi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Epi, "cmbFormat_Epi")
        Me.cmbFormat_Epi.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Epi.FormattingEnabled = True
        Me.cmbFormat_Epi.Name = "cmbFormat_Epi"
        Me.cmbFormat_Epi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_L
        '
        Me.cmbFormat_L.DisplayMember = "Text"
        Me.cmbFormat_L.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_L.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_L, "cmbFormat_L")
        Me.cmbFormat_L.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_L.FormattingEnabled = True
        Me.cmbFormat_L.Name = "cmbFormat_L"
        Me.cmbFormat_L.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Volume
        '
        Me.cmbFormat_Volume.DisplayMember = "Text"
        Me.cmbFormat_Volume.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Volume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Volume, "cmbFormat_Volume")
        Me.cmbFormat_Volume.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Volume.FormattingEnabled = True
        Me.cmbFormat_Volume.Name = "cmbFormat_Volume"
        Me.cmbFormat_Volume.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Densita
        '
        Me.cmbFormat_Densita.DisplayMember = "Text"
        Me.cmbFormat_Densita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Densita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Densita, "cmbFormat_Densita")
        Me.cmbFormat_Densita.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Densita.FormattingEnabled = True
        Me.cmbFormat_Densita.Name = "cmbFormat_Densita"
        Me.cmbFormat_Densita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Area
        '
        Me.cmbFormat_Area.DisplayMember = "Text"
        Me.cmbFormat_Area.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Area.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Area, "cmbFormat_Area")
        Me.cmbFormat_Area.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Area.FormattingEnabled = True
        Me.cmbFormat_Area.Name = "cmbFormat_Area"
        Me.cmbFormat_Area.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_U
        '
        Me.cmbFormat_U.DisplayMember = "Text"
        Me.cmbFormat_U.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_U, "cmbFormat_U")
        Me.cmbFormat_U.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_U.FormattingEnabled = True
        Me.cmbFormat_U.Name = "cmbFormat_U"
        Me.cmbFormat_U.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_R
        '
        Me.cmbFormat_R.DisplayMember = "Text"
        Me.cmbFormat_R.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_R.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_R, "cmbFormat_R")
        Me.cmbFormat_R.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_R.FormattingEnabled = True
        Me.cmbFormat_R.Name = "cmbFormat_R"
        Me.cmbFormat_R.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFormat_Spessore
        '
        Me.cmbFormat_Spessore.DisplayMember = "Text"
        Me.cmbFormat_Spessore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormat_Spessore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFormat_Spessore, "cmbFormat_Spessore")
        Me.cmbFormat_Spessore.ForeColor = System.Drawing.Color.Black
        Me.cmbFormat_Spessore.FormattingEnabled = True
        Me.cmbFormat_Spessore.Name = "cmbFormat_Spessore"
        Me.cmbFormat_Spessore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'TabPage_CAD
        '
        Me.TabPage_CAD.Controls.Add(Me.cmbIG_FinProp)
        Me.TabPage_CAD.Controls.Add(Me.chkZone_IG)
        Me.TabPage_CAD.Controls.Add(Me.chkZone_Fast)
        Me.TabPage_CAD.Controls.Add(Me.Label25)
        Me.TabPage_CAD.Controls.Add(Me.Label35)
        Me.TabPage_CAD.Controls.Add(Me.Label6)
        Me.TabPage_CAD.Controls.Add(Me.chk3D_Accelerazione)
        Me.TabPage_CAD.Controls.Add(Me.chk3D_Direct3D)
        Me.TabPage_CAD.Controls.Add(Me.chkWizard_L10)
        resources.ApplyResources(Me.TabPage_CAD, "TabPage_CAD")
        Me.TabPage_CAD.Name = "TabPage_CAD"
        Me.TabPage_CAD.UseVisualStyleBackColor = True
        '
        'cmbIG_FinProp
        '
        Me.cmbIG_FinProp.DisplayMember = "Text"
        Me.cmbIG_FinProp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIG_FinProp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIG_FinProp.ForeColor = System.Drawing.Color.Black
        Me.cmbIG_FinProp.FormattingEnabled = True
        resources.ApplyResources(Me.cmbIG_FinProp, "cmbIG_FinProp")
        Me.cmbIG_FinProp.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbIG_FinProp.Name = "cmbIG_FinProp"
        Me.cmbIG_FinProp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'chkZone_IG
        '
        resources.ApplyResources(Me.chkZone_IG, "chkZone_IG")
        '
        '
        '
        Me.chkZone_IG.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkZone_IG.Name = "chkZone_IG"
        Me.chkZone_IG.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkZone_Fast
        '
        resources.ApplyResources(Me.chkZone_Fast, "chkZone_Fast")
        '
        '
        '
        Me.chkZone_Fast.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkZone_Fast.Name = "chkZone_Fast"
        Me.chkZone_Fast.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.Name = "Label25"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Gray
        Me.Label35.Name = "Label35"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Name = "Label6"
        '
        'chk3D_Accelerazione
        '
        resources.ApplyResources(Me.chk3D_Accelerazione, "chk3D_Accelerazione")
        '
        '
        '
        Me.chk3D_Accelerazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk3D_Accelerazione.Name = "chk3D_Accelerazione"
        Me.chk3D_Accelerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chk3D_Direct3D
        '
        resources.ApplyResources(Me.chk3D_Direct3D, "chk3D_Direct3D")
        '
        '
        '
        Me.chk3D_Direct3D.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk3D_Direct3D.Name = "chk3D_Direct3D"
        Me.chk3D_Direct3D.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWizard_L10
        '
        resources.ApplyResources(Me.chkWizard_L10, "chkWizard_L10")
        '
        '
        '
        Me.chkWizard_L10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWizard_L10.Name = "chkWizard_L10"
        Me.chkWizard_L10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TabPage_Stampa
        '
        Me.TabPage_Stampa.Controls.Add(Me.NumericUpDownAPECOnv)
        Me.TabPage_Stampa.Controls.Add(Me.LabelX12)
        Me.TabPage_Stampa.Controls.Add(Me.chkAPeConvenevlarix)
        Me.TabPage_Stampa.Controls.Add(Me.chkImmagini3D)
        Me.TabPage_Stampa.Controls.Add(Me.LabelX11)
        Me.TabPage_Stampa.Controls.Add(Me.lblStileStampe)
        Me.TabPage_Stampa.Controls.Add(Me.cmbStampa_Stile)
        Me.TabPage_Stampa.Controls.Add(Me.chkStampa_Thumbs)
        Me.TabPage_Stampa.Controls.Add(Me.cmbStampa_FogliDiCalcolo)
        Me.TabPage_Stampa.Controls.Add(Me.LabelX8)
        Me.TabPage_Stampa.Controls.Add(Me.LabelX7)
        Me.TabPage_Stampa.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.TabPage_Stampa, "TabPage_Stampa")
        Me.TabPage_Stampa.Name = "TabPage_Stampa"
        Me.TabPage_Stampa.UseVisualStyleBackColor = True
        '
        'NumericUpDownAPECOnv
        '
        resources.ApplyResources(Me.NumericUpDownAPECOnv, "NumericUpDownAPECOnv")
        Me.NumericUpDownAPECOnv.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownAPECOnv.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownAPECOnv.Name = "NumericUpDownAPECOnv"
        Me.NumericUpDownAPECOnv.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'LabelX12
        '
        '
        '
        '
        Me.LabelX12.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX12.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX12.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX12, "LabelX12")
        Me.LabelX12.ForeColor = System.Drawing.Color.Gray
        Me.LabelX12.Name = "LabelX12"
        '
        'chkAPeConvenevlarix
        '
        resources.ApplyResources(Me.chkAPeConvenevlarix, "chkAPeConvenevlarix")
        '
        '
        '
        Me.chkAPeConvenevlarix.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAPeConvenevlarix.Name = "chkAPeConvenevlarix"
        Me.chkAPeConvenevlarix.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkImmagini3D
        '
        resources.ApplyResources(Me.chkImmagini3D, "chkImmagini3D")
        '
        '
        '
        Me.chkImmagini3D.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImmagini3D.Name = "chkImmagini3D"
        Me.chkImmagini3D.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX11
        '
        '
        '
        '
        Me.LabelX11.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX11.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX11.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX11, "LabelX11")
        Me.LabelX11.ForeColor = System.Drawing.Color.Gray
        Me.LabelX11.Name = "LabelX11"
        '
        'lblStileStampe
        '
        resources.ApplyResources(Me.lblStileStampe, "lblStileStampe")
        Me.lblStileStampe.Name = "lblStileStampe"
        '
        'cmbStampa_Stile
        '
        Me.cmbStampa_Stile.DisplayMember = "Text"
        Me.cmbStampa_Stile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStampa_Stile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStampa_Stile.ForeColor = System.Drawing.Color.Black
        Me.cmbStampa_Stile.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStampa_Stile, "cmbStampa_Stile")
        Me.cmbStampa_Stile.Name = "cmbStampa_Stile"
        Me.cmbStampa_Stile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkStampa_Thumbs
        '
        resources.ApplyResources(Me.chkStampa_Thumbs, "chkStampa_Thumbs")
        '
        '
        '
        Me.chkStampa_Thumbs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampa_Thumbs.Name = "chkStampa_Thumbs"
        Me.chkStampa_Thumbs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbStampa_FogliDiCalcolo
        '
        Me.cmbStampa_FogliDiCalcolo.DisplayMember = "Text"
        Me.cmbStampa_FogliDiCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStampa_FogliDiCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStampa_FogliDiCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbStampa_FogliDiCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStampa_FogliDiCalcolo, "cmbStampa_FogliDiCalcolo")
        Me.cmbStampa_FogliDiCalcolo.Name = "cmbStampa_FogliDiCalcolo"
        Me.cmbStampa_FogliDiCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX8.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX8.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX8, "LabelX8")
        Me.LabelX8.ForeColor = System.Drawing.Color.Gray
        Me.LabelX8.Name = "LabelX8"
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX7.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX7.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX7, "LabelX7")
        Me.LabelX7.ForeColor = System.Drawing.Color.Gray
        Me.LabelX7.Name = "LabelX7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'TabPageAccount
        '
        Me.TabPageAccount.Controls.Add(Me.chkRicordaLogin)
        Me.TabPageAccount.Controls.Add(Me.chkTeamSystem)
        Me.TabPageAccount.Controls.Add(Me.Label41CiC)
        Me.TabPageAccount.Controls.Add(Me.txtCIC_licenza)
        Me.TabPageAccount.Controls.Add(Me.txtCIC_password)
        Me.TabPageAccount.Controls.Add(Me.Label39)
        Me.TabPageAccount.Controls.Add(Me.Label39CiC)
        Me.TabPageAccount.Controls.Add(Me.txtCIC_email)
        Me.TabPageAccount.Controls.Add(Me.Label40CiC)
        Me.TabPageAccount.Controls.Add(Me.LabelXCiC)
        Me.TabPageAccount.Controls.Add(Me.ProgressBarCloud)
        Me.TabPageAccount.Controls.Add(Me.PanelProxy)
        Me.TabPageAccount.Controls.Add(Me.LabelX2)
        Me.TabPageAccount.Controls.Add(Me.LabelX1)
        Me.TabPageAccount.Controls.Add(Me.btnVerificaCloud)
        Me.TabPageAccount.Controls.Add(Me.LinkLabelCloud)
        Me.TabPageAccount.Controls.Add(Me.chkProxy)
        Me.TabPageAccount.Controls.Add(Me.txtPwd)
        Me.TabPageAccount.Controls.Add(Me.Label34)
        Me.TabPageAccount.Controls.Add(Me.txtEmail)
        Me.TabPageAccount.Controls.Add(Me.Label29)
        resources.ApplyResources(Me.TabPageAccount, "TabPageAccount")
        Me.TabPageAccount.Name = "TabPageAccount"
        Me.TabPageAccount.UseVisualStyleBackColor = True
        '
        'chkRicordaLogin
        '
        resources.ApplyResources(Me.chkRicordaLogin, "chkRicordaLogin")
        Me.chkRicordaLogin.Name = "chkRicordaLogin"
        Me.chkRicordaLogin.UseVisualStyleBackColor = True
        '
        'chkTeamSystem
        '
        resources.ApplyResources(Me.chkTeamSystem, "chkTeamSystem")
        Me.chkTeamSystem.Name = "chkTeamSystem"
        Me.chkTeamSystem.UseVisualStyleBackColor = True
        '
        'Label41CiC
        '
        resources.ApplyResources(Me.Label41CiC, "Label41CiC")
        Me.Label41CiC.Name = "Label41CiC"
        '
        'txtCIC_licenza
        '
        resources.ApplyResources(Me.txtCIC_licenza, "txtCIC_licenza")
        Me.txtCIC_licenza.Name = "txtCIC_licenza"
        '
        'txtCIC_password
        '
        resources.ApplyResources(Me.txtCIC_password, "txtCIC_password")
        Me.txtCIC_password.Name = "txtCIC_password"
        Me.txtCIC_password.UseSystemPasswordChar = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label39CiC
        '
        resources.ApplyResources(Me.Label39CiC, "Label39CiC")
        Me.Label39CiC.Name = "Label39CiC"
        '
        'txtCIC_email
        '
        resources.ApplyResources(Me.txtCIC_email, "txtCIC_email")
        Me.txtCIC_email.Name = "txtCIC_email"
        '
        'Label40CiC
        '
        resources.ApplyResources(Me.Label40CiC, "Label40CiC")
        Me.Label40CiC.Name = "Label40CiC"
        '
        'LabelXCiC
        '
        '
        '
        '
        Me.LabelXCiC.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelXCiC.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelXCiC.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelXCiC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelXCiC, "LabelXCiC")
        Me.LabelXCiC.ForeColor = System.Drawing.Color.Gray
        Me.LabelXCiC.Name = "LabelXCiC"
        '
        'ProgressBarCloud
        '
        resources.ApplyResources(Me.ProgressBarCloud, "ProgressBarCloud")
        Me.ProgressBarCloud.Name = "ProgressBarCloud"
        Me.ProgressBarCloud.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'PanelProxy
        '
        Me.PanelProxy.Controls.Add(Me.ProgressBarProxy)
        Me.PanelProxy.Controls.Add(Me.btnVerificaProxy)
        Me.PanelProxy.Controls.Add(Me.txtPwdProxy)
        Me.PanelProxy.Controls.Add(Me.Label30)
        Me.PanelProxy.Controls.Add(Me.txtUsrProxy)
        Me.PanelProxy.Controls.Add(Me.Label31)
        Me.PanelProxy.Controls.Add(Me.txtPorta)
        Me.PanelProxy.Controls.Add(Me.Label32)
        Me.PanelProxy.Controls.Add(Me.txtIndProxy)
        Me.PanelProxy.Controls.Add(Me.Label33)
        resources.ApplyResources(Me.PanelProxy, "PanelProxy")
        Me.PanelProxy.Name = "PanelProxy"
        '
        'ProgressBarProxy
        '
        resources.ApplyResources(Me.ProgressBarProxy, "ProgressBarProxy")
        Me.ProgressBarProxy.Name = "ProgressBarProxy"
        Me.ProgressBarProxy.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'btnVerificaProxy
        '
        Me.btnVerificaProxy.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnVerificaProxy, "btnVerificaProxy")
        Me.btnVerificaProxy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnVerificaProxy.Name = "btnVerificaProxy"
        Me.ToolTip1.SetToolTip(Me.btnVerificaProxy, resources.GetString("btnVerificaProxy.ToolTip"))
        Me.btnVerificaProxy.UseVisualStyleBackColor = False
        '
        'txtPwdProxy
        '
        resources.ApplyResources(Me.txtPwdProxy, "txtPwdProxy")
        Me.txtPwdProxy.Name = "txtPwdProxy"
        Me.ToolTip1.SetToolTip(Me.txtPwdProxy, resources.GetString("txtPwdProxy.ToolTip"))
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtUsrProxy
        '
        resources.ApplyResources(Me.txtUsrProxy, "txtUsrProxy")
        Me.txtUsrProxy.Name = "txtUsrProxy"
        Me.ToolTip1.SetToolTip(Me.txtUsrProxy, resources.GetString("txtUsrProxy.ToolTip"))
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'txtPorta
        '
        resources.ApplyResources(Me.txtPorta, "txtPorta")
        Me.txtPorta.Name = "txtPorta"
        Me.ToolTip1.SetToolTip(Me.txtPorta, resources.GetString("txtPorta.ToolTip"))
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'txtIndProxy
        '
        resources.ApplyResources(Me.txtIndProxy, "txtIndProxy")
        Me.txtIndProxy.Name = "txtIndProxy"
        Me.ToolTip1.SetToolTip(Me.txtIndProxy, resources.GetString("txtIndProxy.ToolTip"))
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX2.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX2.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.ForeColor = System.Drawing.Color.Gray
        Me.LabelX2.Name = "LabelX2"
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX1.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.ForeColor = System.Drawing.Color.Gray
        Me.LabelX1.Name = "LabelX1"
        '
        'btnVerificaCloud
        '
        Me.btnVerificaCloud.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnVerificaCloud, "btnVerificaCloud")
        Me.btnVerificaCloud.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnVerificaCloud.Name = "btnVerificaCloud"
        Me.ToolTip1.SetToolTip(Me.btnVerificaCloud, resources.GetString("btnVerificaCloud.ToolTip"))
        Me.btnVerificaCloud.UseVisualStyleBackColor = False
        '
        'LinkLabelCloud
        '
        resources.ApplyResources(Me.LinkLabelCloud, "LinkLabelCloud")
        Me.LinkLabelCloud.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelCloud.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCloud.Name = "LinkLabelCloud"
        Me.LinkLabelCloud.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelCloud, resources.GetString("LinkLabelCloud.ToolTip"))
        '
        'chkProxy
        '
        resources.ApplyResources(Me.chkProxy, "chkProxy")
        '
        '
        '
        Me.chkProxy.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkProxy.Name = "chkProxy"
        Me.chkProxy.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPwd
        '
        resources.ApplyResources(Me.txtPwd, "txtPwd")
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.UseSystemPasswordChar = True
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnRiattivaGuide)
        Me.TabPage2.Controls.Add(Me.LabelX10)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnRiattivaGuide
        '
        Me.btnRiattivaGuide.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnRiattivaGuide, "btnRiattivaGuide")
        Me.btnRiattivaGuide.Name = "btnRiattivaGuide"
        Me.ToolTip1.SetToolTip(Me.btnRiattivaGuide, resources.GetString("btnRiattivaGuide.ToolTip"))
        Me.btnRiattivaGuide.UseVisualStyleBackColor = False
        '
        'LabelX10
        '
        '
        '
        '
        Me.LabelX10.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX10.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX10.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX10, "LabelX10")
        Me.LabelX10.ForeColor = System.Drawing.Color.Gray
        Me.LabelX10.Name = "LabelX10"
        '
        'TabPageAutosave
        '
        Me.TabPageAutosave.Controls.Add(Me.lblAutosave3)
        Me.TabPageAutosave.Controls.Add(Me.lblAutosave2)
        Me.TabPageAutosave.Controls.Add(Me.txtAutoSaveMinuti)
        Me.TabPageAutosave.Controls.Add(Me.LabelX3)
        Me.TabPageAutosave.Controls.Add(Me.LabelX13)
        Me.TabPageAutosave.Controls.Add(Me.lblAutosave1)
        Me.TabPageAutosave.Controls.Add(Me.chkAutoSaveNAS)
        Me.TabPageAutosave.Controls.Add(Me.chkAutosave)
        resources.ApplyResources(Me.TabPageAutosave, "TabPageAutosave")
        Me.TabPageAutosave.Name = "TabPageAutosave"
        Me.TabPageAutosave.UseVisualStyleBackColor = True
        '
        'lblAutosave3
        '
        resources.ApplyResources(Me.lblAutosave3, "lblAutosave3")
        '
        '
        '
        Me.lblAutosave3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAutosave3.Name = "lblAutosave3"
        '
        'lblAutosave2
        '
        resources.ApplyResources(Me.lblAutosave2, "lblAutosave2")
        '
        '
        '
        Me.lblAutosave2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAutosave2.Name = "lblAutosave2"
        '
        'txtAutoSaveMinuti
        '
        resources.ApplyResources(Me.txtAutoSaveMinuti, "txtAutoSaveMinuti")
        Me.txtAutoSaveMinuti.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.txtAutoSaveMinuti.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtAutoSaveMinuti.Name = "txtAutoSaveMinuti"
        Me.ToolTip1.SetToolTip(Me.txtAutoSaveMinuti, resources.GetString("txtAutoSaveMinuti.ToolTip"))
        Me.txtAutoSaveMinuti.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LabelX3
        '
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Name = "LabelX3"
        '
        'LabelX13
        '
        resources.ApplyResources(Me.LabelX13, "LabelX13")
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Name = "LabelX13"
        '
        'lblAutosave1
        '
        resources.ApplyResources(Me.lblAutosave1, "lblAutosave1")
        '
        '
        '
        Me.lblAutosave1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAutosave1.Name = "lblAutosave1"
        '
        'chkAutoSaveNAS
        '
        resources.ApplyResources(Me.chkAutoSaveNAS, "chkAutoSaveNAS")
        '
        '
        '
        Me.chkAutoSaveNAS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAutoSaveNAS.Name = "chkAutoSaveNAS"
        Me.chkAutoSaveNAS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkAutosave
        '
        resources.ApplyResources(Me.chkAutosave, "chkAutosave")
        '
        '
        '
        Me.chkAutosave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAutosave.Name = "chkAutosave"
        Me.chkAutosave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtStrutture_vetri_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Vetri_Codice)
        Me.TabPage1.Controls.Add(Me.Label58)
        Me.TabPage1.Controls.Add(Me.Label59)
        Me.TabPage1.Controls.Add(Me.Label60)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Cassonetti_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Porte_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Coperture_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Soffitti_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Pavimenti_nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Pareti_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Serramenti_Nome)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Cassonetti_Codici)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Porte_Codici)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Coperture_Codice)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Soffitti_Codice)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Pavimenti_Codice)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Pareti_Codice)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.txtStrutture_Serramenti_Codice)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.Label57)
        Me.TabPage1.Controls.Add(Me.Label56)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.Label53)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtStrutture_vetri_Nome
        '
        Me.txtStrutture_vetri_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_vetri_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_vetri_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_vetri_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_vetri_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_vetri_Nome, "txtStrutture_vetri_Nome")
        Me.txtStrutture_vetri_Nome.Name = "txtStrutture_vetri_Nome"
        Me.txtStrutture_vetri_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Vetri_Codice
        '
        Me.txtStrutture_Vetri_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Vetri_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Vetri_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Vetri_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Vetri_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Vetri_Codice, "txtStrutture_Vetri_Codice")
        Me.txtStrutture_Vetri_Codice.Name = "txtStrutture_Vetri_Codice"
        Me.txtStrutture_Vetri_Codice.PreventEnterBeep = True
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label60.Name = "Label60"
        '
        'txtStrutture_Cassonetti_Nome
        '
        Me.txtStrutture_Cassonetti_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Cassonetti_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Cassonetti_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Cassonetti_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Cassonetti_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Cassonetti_Nome, "txtStrutture_Cassonetti_Nome")
        Me.txtStrutture_Cassonetti_Nome.Name = "txtStrutture_Cassonetti_Nome"
        Me.txtStrutture_Cassonetti_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Porte_Nome
        '
        Me.txtStrutture_Porte_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Porte_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Porte_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Porte_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Porte_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Porte_Nome, "txtStrutture_Porte_Nome")
        Me.txtStrutture_Porte_Nome.Name = "txtStrutture_Porte_Nome"
        Me.txtStrutture_Porte_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Coperture_Nome
        '
        Me.txtStrutture_Coperture_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Coperture_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Coperture_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Coperture_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Coperture_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Coperture_Nome, "txtStrutture_Coperture_Nome")
        Me.txtStrutture_Coperture_Nome.Name = "txtStrutture_Coperture_Nome"
        Me.txtStrutture_Coperture_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Soffitti_Nome
        '
        Me.txtStrutture_Soffitti_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Soffitti_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Soffitti_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Soffitti_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Soffitti_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Soffitti_Nome, "txtStrutture_Soffitti_Nome")
        Me.txtStrutture_Soffitti_Nome.Name = "txtStrutture_Soffitti_Nome"
        Me.txtStrutture_Soffitti_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Pavimenti_nome
        '
        Me.txtStrutture_Pavimenti_nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Pavimenti_nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Pavimenti_nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Pavimenti_nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Pavimenti_nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Pavimenti_nome, "txtStrutture_Pavimenti_nome")
        Me.txtStrutture_Pavimenti_nome.Name = "txtStrutture_Pavimenti_nome"
        Me.txtStrutture_Pavimenti_nome.PreventEnterBeep = True
        '
        'txtStrutture_Pareti_Nome
        '
        Me.txtStrutture_Pareti_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Pareti_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Pareti_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Pareti_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Pareti_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Pareti_Nome, "txtStrutture_Pareti_Nome")
        Me.txtStrutture_Pareti_Nome.Name = "txtStrutture_Pareti_Nome"
        Me.txtStrutture_Pareti_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Serramenti_Nome
        '
        Me.txtStrutture_Serramenti_Nome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Serramenti_Nome.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Serramenti_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Serramenti_Nome.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Serramenti_Nome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Serramenti_Nome, "txtStrutture_Serramenti_Nome")
        Me.txtStrutture_Serramenti_Nome.Name = "txtStrutture_Serramenti_Nome"
        Me.txtStrutture_Serramenti_Nome.PreventEnterBeep = True
        '
        'txtStrutture_Cassonetti_Codici
        '
        Me.txtStrutture_Cassonetti_Codici.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Cassonetti_Codici.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Cassonetti_Codici.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Cassonetti_Codici.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Cassonetti_Codici.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Cassonetti_Codici, "txtStrutture_Cassonetti_Codici")
        Me.txtStrutture_Cassonetti_Codici.Name = "txtStrutture_Cassonetti_Codici"
        Me.txtStrutture_Cassonetti_Codici.PreventEnterBeep = True
        '
        'txtStrutture_Porte_Codici
        '
        Me.txtStrutture_Porte_Codici.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Porte_Codici.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Porte_Codici.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Porte_Codici.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Porte_Codici.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Porte_Codici, "txtStrutture_Porte_Codici")
        Me.txtStrutture_Porte_Codici.Name = "txtStrutture_Porte_Codici"
        Me.txtStrutture_Porte_Codici.PreventEnterBeep = True
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'txtStrutture_Coperture_Codice
        '
        Me.txtStrutture_Coperture_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Coperture_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Coperture_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Coperture_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Coperture_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Coperture_Codice, "txtStrutture_Coperture_Codice")
        Me.txtStrutture_Coperture_Codice.Name = "txtStrutture_Coperture_Codice"
        Me.txtStrutture_Coperture_Codice.PreventEnterBeep = True
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'txtStrutture_Soffitti_Codice
        '
        Me.txtStrutture_Soffitti_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Soffitti_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Soffitti_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Soffitti_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Soffitti_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Soffitti_Codice, "txtStrutture_Soffitti_Codice")
        Me.txtStrutture_Soffitti_Codice.Name = "txtStrutture_Soffitti_Codice"
        Me.txtStrutture_Soffitti_Codice.PreventEnterBeep = True
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'txtStrutture_Pavimenti_Codice
        '
        Me.txtStrutture_Pavimenti_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Pavimenti_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Pavimenti_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Pavimenti_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Pavimenti_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Pavimenti_Codice, "txtStrutture_Pavimenti_Codice")
        Me.txtStrutture_Pavimenti_Codice.Name = "txtStrutture_Pavimenti_Codice"
        Me.txtStrutture_Pavimenti_Codice.PreventEnterBeep = True
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'txtStrutture_Pareti_Codice
        '
        Me.txtStrutture_Pareti_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Pareti_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Pareti_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Pareti_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Pareti_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Pareti_Codice, "txtStrutture_Pareti_Codice")
        Me.txtStrutture_Pareti_Codice.Name = "txtStrutture_Pareti_Codice"
        Me.txtStrutture_Pareti_Codice.PreventEnterBeep = True
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'txtStrutture_Serramenti_Codice
        '
        Me.txtStrutture_Serramenti_Codice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtStrutture_Serramenti_Codice.Border.Class = "TextBoxBorder"
        Me.txtStrutture_Serramenti_Codice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtStrutture_Serramenti_Codice.DisabledBackColor = System.Drawing.Color.White
        Me.txtStrutture_Serramenti_Codice.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtStrutture_Serramenti_Codice, "txtStrutture_Serramenti_Codice")
        Me.txtStrutture_Serramenti_Codice.Name = "txtStrutture_Serramenti_Codice"
        Me.txtStrutture_Serramenti_Codice.PreventEnterBeep = True
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label57.Name = "Label57"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label56.Name = "Label56"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label55.Name = "Label55"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label54.Name = "Label54"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label53.Name = "Label53"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label52.Name = "Label52"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label26.Name = "Label26"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.btnArchivi_Ottimizza)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.btnArchivi_Backup)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'btnArchivi_Ottimizza
        '
        Me.btnArchivi_Ottimizza.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivi_Ottimizza.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnArchivi_Ottimizza, "btnArchivi_Ottimizza")
        Me.btnArchivi_Ottimizza.Name = "btnArchivi_Ottimizza"
        Me.btnArchivi_Ottimizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'btnArchivi_Backup
        '
        Me.btnArchivi_Backup.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivi_Backup.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnArchivi_Backup, "btnArchivi_Backup")
        Me.btnArchivi_Backup.Name = "btnArchivi_Backup"
        Me.btnArchivi_Backup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Image = My.Resources.Resources.ita1
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'BackgroundWorker3
        '
        Me.BackgroundWorker3.WorkerSupportsCancellation = True
        '
        'frmImpostazioniGenerali
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImpostazioniGenerali"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_FormattazioneCalcolo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage_CAD.ResumeLayout(False)
        Me.TabPage_CAD.PerformLayout()
        Me.TabPage_Stampa.ResumeLayout(False)
        Me.TabPage_Stampa.PerformLayout()
        CType(Me.NumericUpDownAPECOnv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAccount.ResumeLayout(False)
        Me.TabPageAccount.PerformLayout()
        Me.PanelProxy.ResumeLayout(False)
        Me.PanelProxy.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPageAutosave.ResumeLayout(False)
        Me.TabPageAutosave.PerformLayout()
        CType(Me.txtAutoSaveMinuti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
