Partial Class frm_Tubo
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tubo))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEscludiRecupero_2013 = New System.Windows.Forms.CheckBox()
        Me.lblSecondarioTerziario_2013 = New System.Windows.Forms.Label()
        Me.cmbSecondarioTerziario_2013 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.PanelAlfa = New System.Windows.Forms.Panel()
        Me.lblAlfa = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelLambdaG = New System.Windows.Forms.Panel()
        Me.cmdAiuto = New System.Windows.Forms.Button()
        Me.ListView_Suggerisci = New System.Windows.Forms.ListView()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLambdaG = New System.Windows.Forms.TextBox()
        Me.Panelz = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtz = New System.Windows.Forms.TextBox()
        Me.PanelE = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtE = New System.Windows.Forms.TextBox()
        Me.txtd = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox_d_piccola = New System.Windows.Forms.PictureBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PanelZonaCompetenza = New System.Windows.Forms.Panel()
        Me.cmbZonaCompetenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblZonaCompetenza = New System.Windows.Forms.Label()
        Me.PanelPrecalcolate = New System.Windows.Forms.Panel()
        Me.cmbPrecalcolate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.PanelPSI = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkUAutomatica = New System.Windows.Forms.CheckBox()
        Me.lblU = New System.Windows.Forms.Label()
        Me.txtU = New System.Windows.Forms.TextBox()
        Me.PanelChk = New System.Windows.Forms.Panel()
        Me.chkFlangiaBocchettone = New System.Windows.Forms.CheckBox()
        Me.chkValvolaMiscelatrice = New System.Windows.Forms.CheckBox()
        Me.chkPompaCircolazione = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkStaffaggiLinea = New System.Windows.Forms.CheckBox()
        Me.PanelOpaca = New System.Windows.Forms.Panel()
        Me.lblUMUiImposta = New System.Windows.Forms.Label()
        Me.lblUeImposto = New System.Windows.Forms.Label()
        Me.lblUiImposto = New System.Windows.Forms.Label()
        Me.chkUiUeImposte = New System.Windows.Forms.CheckBox()
        Me.txtUiImposta = New System.Windows.Forms.TextBox()
        Me.lblUMUeImposta = New System.Windows.Forms.Label()
        Me.txtUeImposta = New System.Windows.Forms.TextBox()
        Me.cmbOpaca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOpaca = New System.Windows.Forms.Label()
        Me.PanelStrati = New System.Windows.Forms.Panel()
        Me.cmbNStratiIsolanti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBoxD1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxD2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtD6 = New System.Windows.Forms.TextBox()
        Me.txtD5 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtLambda6 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtLambda5 = New System.Windows.Forms.TextBox()
        Me.txtD4 = New System.Windows.Forms.TextBox()
        Me.txtD3 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtD2 = New System.Windows.Forms.TextBox()
        Me.txtD1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtLambda4 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLambda3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtLambda2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtLambda1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPageZoneClimatizzate = New System.Windows.Forms.TabPage()
        Me.ListViewZoneClimatizzate = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuperToolTipLambdaG = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipZ = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipAlfaair = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipLambda = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkRipetiSuZone = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelAlfa.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelLambdaG.SuspendLayout()
        Me.Panelz.SuspendLayout()
        Me.PanelE.SuspendLayout()
        CType(Me.PictureBox_d_piccola, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelZonaCompetenza.SuspendLayout()
        Me.PanelPrecalcolate.SuspendLayout()
        Me.PanelPSI.SuspendLayout()
        Me.PanelChk.SuspendLayout()
        Me.PanelOpaca.SuspendLayout()
        Me.PanelStrati.SuspendLayout()
        CType(Me.PictureBoxD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxD2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageZoneClimatizzate.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPageZoneClimatizzate)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbTipo)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDescrizione)
        Me.GroupBox2.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.DropDownWidth = 363
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEscludiRecupero_2013)
        Me.GroupBox1.Controls.Add(Me.lblSecondarioTerziario_2013)
        Me.GroupBox1.Controls.Add(Me.cmbSecondarioTerziario_2013)
        Me.GroupBox1.Controls.Add(Me.cmbDisposizione)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtL)
        Me.GroupBox1.Controls.Add(Me.PanelAlfa)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkEscludiRecupero_2013
        '
        resources.ApplyResources(Me.chkEscludiRecupero_2013, "chkEscludiRecupero_2013")
        Me.chkEscludiRecupero_2013.Name = "chkEscludiRecupero_2013"
        Me.chkEscludiRecupero_2013.UseVisualStyleBackColor = True
        '
        'lblSecondarioTerziario_2013
        '
        resources.ApplyResources(Me.lblSecondarioTerziario_2013, "lblSecondarioTerziario_2013")
        Me.lblSecondarioTerziario_2013.Name = "lblSecondarioTerziario_2013"
        '
        'cmbSecondarioTerziario_2013
        '
        Me.cmbSecondarioTerziario_2013.DisplayMember = "Text"
        Me.cmbSecondarioTerziario_2013.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSecondarioTerziario_2013.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondarioTerziario_2013.DropDownWidth = 291
        Me.cmbSecondarioTerziario_2013.ForeColor = System.Drawing.Color.Black
        Me.cmbSecondarioTerziario_2013.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSecondarioTerziario_2013, "cmbSecondarioTerziario_2013")
        Me.cmbSecondarioTerziario_2013.Name = "cmbSecondarioTerziario_2013"
        Me.cmbSecondarioTerziario_2013.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.DropDownWidth = 460
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisposizione, "cmbDisposizione")
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        '
        'PanelAlfa
        '
        Me.PanelAlfa.Controls.Add(Me.lblAlfa)
        Me.PanelAlfa.Controls.Add(Me.Label30)
        Me.PanelAlfa.Controls.Add(Me.Label29)
        Me.PanelAlfa.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.PanelAlfa, "PanelAlfa")
        Me.PanelAlfa.Name = "PanelAlfa"
        '
        'lblAlfa
        '
        Me.lblAlfa.AllowDrop = True
        resources.ApplyResources(Me.lblAlfa, "lblAlfa")
        Me.lblAlfa.Name = "lblAlfa"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label29
        '
        Me.Label29.AllowDrop = True
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelZonaCompetenza, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPrecalcolate, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPSI, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelChk, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelOpaca, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelStrati, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PanelLambdaG)
        Me.Panel1.Controls.Add(Me.Panelz)
        Me.Panel1.Controls.Add(Me.PanelE)
        Me.Panel1.Controls.Add(Me.txtd)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureBox_d_piccola)
        Me.Panel1.Controls.Add(Me.Label37)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PanelLambdaG
        '
        Me.PanelLambdaG.Controls.Add(Me.cmdAiuto)
        Me.PanelLambdaG.Controls.Add(Me.ListView_Suggerisci)
        Me.PanelLambdaG.Controls.Add(Me.Label27)
        Me.PanelLambdaG.Controls.Add(Me.Label17)
        Me.PanelLambdaG.Controls.Add(Me.Label14)
        Me.PanelLambdaG.Controls.Add(Me.txtLambdaG)
        resources.ApplyResources(Me.PanelLambdaG, "PanelLambdaG")
        Me.PanelLambdaG.Name = "PanelLambdaG"
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdAiuto, "cmdAiuto")
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'ListView_Suggerisci
        '
        Me.ListView_Suggerisci.BackColor = System.Drawing.SystemColors.Window
        Me.ListView_Suggerisci.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView_Suggerisci.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListView_Suggerisci.HideSelection = False
        Me.ListView_Suggerisci.LabelEdit = True
        resources.ApplyResources(Me.ListView_Suggerisci, "ListView_Suggerisci")
        Me.ListView_Suggerisci.Name = "ListView_Suggerisci"
        Me.ListView_Suggerisci.UseCompatibleStateImageBehavior = False
        Me.ListView_Suggerisci.View = System.Windows.Forms.View.Details
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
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
        'txtLambdaG
        '
        resources.ApplyResources(Me.txtLambdaG, "txtLambdaG")
        Me.txtLambdaG.Name = "txtLambdaG"
        '
        'Panelz
        '
        resources.ApplyResources(Me.Panelz, "Panelz")
        Me.Panelz.Controls.Add(Me.Label33)
        Me.Panelz.Controls.Add(Me.Label32)
        Me.Panelz.Controls.Add(Me.Label31)
        Me.Panelz.Controls.Add(Me.txtz)
        Me.Panelz.Name = "Panelz"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'txtz
        '
        resources.ApplyResources(Me.txtz, "txtz")
        Me.txtz.Name = "txtz"
        '
        'PanelE
        '
        resources.ApplyResources(Me.PanelE, "PanelE")
        Me.PanelE.Controls.Add(Me.Label34)
        Me.PanelE.Controls.Add(Me.Label35)
        Me.PanelE.Controls.Add(Me.Label36)
        Me.PanelE.Controls.Add(Me.txtE)
        Me.PanelE.Name = "PanelE"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtE
        '
        resources.ApplyResources(Me.txtE, "txtE")
        Me.txtE.Name = "txtE"
        '
        'txtd
        '
        resources.ApplyResources(Me.txtd, "txtd")
        Me.txtd.Name = "txtd"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'PictureBox_d_piccola
        '
        Me.PictureBox_d_piccola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_d_piccola.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_d_piccola, "PictureBox_d_piccola")
        Me.PictureBox_d_piccola.Name = "PictureBox_d_piccola"
        Me.PictureBox_d_piccola.TabStop = False
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'PanelZonaCompetenza
        '
        Me.PanelZonaCompetenza.Controls.Add(Me.cmbZonaCompetenza)
        Me.PanelZonaCompetenza.Controls.Add(Me.lblZonaCompetenza)
        resources.ApplyResources(Me.PanelZonaCompetenza, "PanelZonaCompetenza")
        Me.PanelZonaCompetenza.Name = "PanelZonaCompetenza"
        '
        'cmbZonaCompetenza
        '
        Me.cmbZonaCompetenza.DisplayMember = "Text"
        Me.cmbZonaCompetenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaCompetenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaCompetenza.DropDownWidth = 291
        Me.cmbZonaCompetenza.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaCompetenza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZonaCompetenza, "cmbZonaCompetenza")
        Me.cmbZonaCompetenza.Name = "cmbZonaCompetenza"
        Me.cmbZonaCompetenza.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblZonaCompetenza
        '
        resources.ApplyResources(Me.lblZonaCompetenza, "lblZonaCompetenza")
        Me.lblZonaCompetenza.Name = "lblZonaCompetenza"
        '
        'PanelPrecalcolate
        '
        Me.PanelPrecalcolate.Controls.Add(Me.cmbPrecalcolate)
        Me.PanelPrecalcolate.Controls.Add(Me.Label39)
        Me.PanelPrecalcolate.Controls.Add(Me.Label38)
        resources.ApplyResources(Me.PanelPrecalcolate, "PanelPrecalcolate")
        Me.PanelPrecalcolate.Name = "PanelPrecalcolate"
        '
        'cmbPrecalcolate
        '
        Me.cmbPrecalcolate.DisplayMember = "Text"
        Me.cmbPrecalcolate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrecalcolate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrecalcolate.DropDownWidth = 55
        Me.cmbPrecalcolate.ForeColor = System.Drawing.Color.Black
        Me.cmbPrecalcolate.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPrecalcolate, "cmbPrecalcolate")
        Me.cmbPrecalcolate.Name = "cmbPrecalcolate"
        Me.cmbPrecalcolate.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'PanelPSI
        '
        Me.PanelPSI.Controls.Add(Me.Label23)
        Me.PanelPSI.Controls.Add(Me.chkUAutomatica)
        Me.PanelPSI.Controls.Add(Me.lblU)
        Me.PanelPSI.Controls.Add(Me.txtU)
        resources.ApplyResources(Me.PanelPSI, "PanelPSI")
        Me.PanelPSI.Name = "PanelPSI"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'chkUAutomatica
        '
        resources.ApplyResources(Me.chkUAutomatica, "chkUAutomatica")
        Me.chkUAutomatica.Name = "chkUAutomatica"
        Me.chkUAutomatica.UseVisualStyleBackColor = True
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.ForeColor = System.Drawing.Color.Black
        Me.lblU.Name = "lblU"
        '
        'txtU
        '
        Me.txtU.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtU, "txtU")
        Me.txtU.ForeColor = System.Drawing.Color.Black
        Me.txtU.Name = "txtU"
        '
        'PanelChk
        '
        Me.PanelChk.Controls.Add(Me.chkFlangiaBocchettone)
        Me.PanelChk.Controls.Add(Me.chkValvolaMiscelatrice)
        Me.PanelChk.Controls.Add(Me.chkPompaCircolazione)
        Me.PanelChk.Controls.Add(Me.Label4)
        Me.PanelChk.Controls.Add(Me.chkStaffaggiLinea)
        resources.ApplyResources(Me.PanelChk, "PanelChk")
        Me.PanelChk.Name = "PanelChk"
        '
        'chkFlangiaBocchettone
        '
        resources.ApplyResources(Me.chkFlangiaBocchettone, "chkFlangiaBocchettone")
        Me.chkFlangiaBocchettone.Name = "chkFlangiaBocchettone"
        Me.chkFlangiaBocchettone.UseVisualStyleBackColor = True
        '
        'chkValvolaMiscelatrice
        '
        resources.ApplyResources(Me.chkValvolaMiscelatrice, "chkValvolaMiscelatrice")
        Me.chkValvolaMiscelatrice.Name = "chkValvolaMiscelatrice"
        Me.chkValvolaMiscelatrice.UseVisualStyleBackColor = True
        '
        'chkPompaCircolazione
        '
        resources.ApplyResources(Me.chkPompaCircolazione, "chkPompaCircolazione")
        Me.chkPompaCircolazione.Name = "chkPompaCircolazione"
        Me.chkPompaCircolazione.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkStaffaggiLinea
        '
        resources.ApplyResources(Me.chkStaffaggiLinea, "chkStaffaggiLinea")
        Me.chkStaffaggiLinea.Name = "chkStaffaggiLinea"
        Me.chkStaffaggiLinea.UseVisualStyleBackColor = True
        '
        'PanelOpaca
        '
        Me.PanelOpaca.Controls.Add(Me.lblUMUiImposta)
        Me.PanelOpaca.Controls.Add(Me.lblUeImposto)
        Me.PanelOpaca.Controls.Add(Me.lblUiImposto)
        Me.PanelOpaca.Controls.Add(Me.chkUiUeImposte)
        Me.PanelOpaca.Controls.Add(Me.txtUiImposta)
        Me.PanelOpaca.Controls.Add(Me.lblUMUeImposta)
        Me.PanelOpaca.Controls.Add(Me.txtUeImposta)
        Me.PanelOpaca.Controls.Add(Me.cmbOpaca)
        Me.PanelOpaca.Controls.Add(Me.lblOpaca)
        resources.ApplyResources(Me.PanelOpaca, "PanelOpaca")
        Me.PanelOpaca.Name = "PanelOpaca"
        '
        'lblUMUiImposta
        '
        resources.ApplyResources(Me.lblUMUiImposta, "lblUMUiImposta")
        Me.lblUMUiImposta.ForeColor = System.Drawing.Color.Black
        Me.lblUMUiImposta.Name = "lblUMUiImposta"
        '
        'lblUeImposto
        '
        resources.ApplyResources(Me.lblUeImposto, "lblUeImposto")
        Me.lblUeImposto.ForeColor = System.Drawing.Color.Black
        Me.lblUeImposto.Name = "lblUeImposto"
        '
        'lblUiImposto
        '
        resources.ApplyResources(Me.lblUiImposto, "lblUiImposto")
        Me.lblUiImposto.ForeColor = System.Drawing.Color.Black
        Me.lblUiImposto.Name = "lblUiImposto"
        '
        'chkUiUeImposte
        '
        resources.ApplyResources(Me.chkUiUeImposte, "chkUiUeImposte")
        Me.chkUiUeImposte.Name = "chkUiUeImposte"
        Me.chkUiUeImposte.UseVisualStyleBackColor = True
        '
        'txtUiImposta
        '
        Me.txtUiImposta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtUiImposta, "txtUiImposta")
        Me.txtUiImposta.ForeColor = System.Drawing.Color.Black
        Me.txtUiImposta.Name = "txtUiImposta"
        '
        'lblUMUeImposta
        '
        resources.ApplyResources(Me.lblUMUeImposta, "lblUMUeImposta")
        Me.lblUMUeImposta.ForeColor = System.Drawing.Color.Black
        Me.lblUMUeImposta.Name = "lblUMUeImposta"
        '
        'txtUeImposta
        '
        Me.txtUeImposta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtUeImposta, "txtUeImposta")
        Me.txtUeImposta.ForeColor = System.Drawing.Color.Black
        Me.txtUeImposta.Name = "txtUeImposta"
        '
        'cmbOpaca
        '
        Me.cmbOpaca.DisplayMember = "Text"
        Me.cmbOpaca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOpaca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpaca.DropDownWidth = 291
        Me.cmbOpaca.ForeColor = System.Drawing.Color.Black
        Me.cmbOpaca.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOpaca, "cmbOpaca")
        Me.cmbOpaca.Name = "cmbOpaca"
        Me.cmbOpaca.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblOpaca
        '
        resources.ApplyResources(Me.lblOpaca, "lblOpaca")
        Me.lblOpaca.Name = "lblOpaca"
        '
        'PanelStrati
        '
        Me.PanelStrati.Controls.Add(Me.cmbNStratiIsolanti)
        Me.PanelStrati.Controls.Add(Me.PictureBoxD1)
        Me.PanelStrati.Controls.Add(Me.PictureBoxD2)
        Me.PanelStrati.Controls.Add(Me.Label21)
        Me.PanelStrati.Controls.Add(Me.Label25)
        Me.PanelStrati.Controls.Add(Me.Label26)
        Me.PanelStrati.Controls.Add(Me.Label13)
        Me.PanelStrati.Controls.Add(Me.Label47)
        Me.PanelStrati.Controls.Add(Me.txtD6)
        Me.PanelStrati.Controls.Add(Me.txtD5)
        Me.PanelStrati.Controls.Add(Me.Label44)
        Me.PanelStrati.Controls.Add(Me.txtLambda6)
        Me.PanelStrati.Controls.Add(Me.Label46)
        Me.PanelStrati.Controls.Add(Me.txtLambda5)
        Me.PanelStrati.Controls.Add(Me.txtD4)
        Me.PanelStrati.Controls.Add(Me.txtD3)
        Me.PanelStrati.Controls.Add(Me.Label24)
        Me.PanelStrati.Controls.Add(Me.txtD2)
        Me.PanelStrati.Controls.Add(Me.txtD1)
        Me.PanelStrati.Controls.Add(Me.Label19)
        Me.PanelStrati.Controls.Add(Me.txtLambda4)
        Me.PanelStrati.Controls.Add(Me.Label22)
        Me.PanelStrati.Controls.Add(Me.txtLambda3)
        Me.PanelStrati.Controls.Add(Me.Label16)
        Me.PanelStrati.Controls.Add(Me.txtLambda2)
        Me.PanelStrati.Controls.Add(Me.Label18)
        Me.PanelStrati.Controls.Add(Me.txtLambda1)
        Me.PanelStrati.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelStrati, "PanelStrati")
        Me.PanelStrati.Name = "PanelStrati"
        '
        'cmbNStratiIsolanti
        '
        Me.cmbNStratiIsolanti.DisplayMember = "Text"
        Me.cmbNStratiIsolanti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNStratiIsolanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNStratiIsolanti.DropDownWidth = 55
        Me.cmbNStratiIsolanti.ForeColor = System.Drawing.Color.Black
        Me.cmbNStratiIsolanti.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNStratiIsolanti, "cmbNStratiIsolanti")
        Me.cmbNStratiIsolanti.Name = "cmbNStratiIsolanti"
        Me.cmbNStratiIsolanti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PictureBoxD1
        '
        Me.PictureBoxD1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxD1.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxD1, "PictureBoxD1")
        Me.PictureBoxD1.Name = "PictureBoxD1"
        Me.PictureBoxD1.TabStop = False
        '
        'PictureBoxD2
        '
        Me.PictureBoxD2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxD2.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxD2, "PictureBoxD2")
        Me.PictureBoxD2.Name = "PictureBoxD2"
        Me.PictureBoxD2.TabStop = False
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'txtD6
        '
        resources.ApplyResources(Me.txtD6, "txtD6")
        Me.txtD6.Name = "txtD6"
        '
        'txtD5
        '
        resources.ApplyResources(Me.txtD5, "txtD5")
        Me.txtD5.Name = "txtD5"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'txtLambda6
        '
        resources.ApplyResources(Me.txtLambda6, "txtLambda6")
        Me.txtLambda6.Name = "txtLambda6"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'txtLambda5
        '
        resources.ApplyResources(Me.txtLambda5, "txtLambda5")
        Me.txtLambda5.Name = "txtLambda5"
        '
        'txtD4
        '
        resources.ApplyResources(Me.txtD4, "txtD4")
        Me.txtD4.Name = "txtD4"
        '
        'txtD3
        '
        resources.ApplyResources(Me.txtD3, "txtD3")
        Me.txtD3.Name = "txtD3"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'txtD2
        '
        resources.ApplyResources(Me.txtD2, "txtD2")
        Me.txtD2.Name = "txtD2"
        '
        'txtD1
        '
        resources.ApplyResources(Me.txtD1, "txtD1")
        Me.txtD1.Name = "txtD1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtLambda4
        '
        resources.ApplyResources(Me.txtLambda4, "txtLambda4")
        Me.txtLambda4.Name = "txtLambda4"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtLambda3
        '
        resources.ApplyResources(Me.txtLambda3, "txtLambda3")
        Me.txtLambda3.Name = "txtLambda3"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtLambda2
        '
        resources.ApplyResources(Me.txtLambda2, "txtLambda2")
        Me.txtLambda2.Name = "txtLambda2"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtLambda1
        '
        resources.ApplyResources(Me.txtLambda1, "txtLambda1")
        Me.txtLambda1.Name = "txtLambda1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TabPageZoneClimatizzate
        '
        Me.TabPageZoneClimatizzate.Controls.Add(Me.ListViewZoneClimatizzate)
        Me.TabPageZoneClimatizzate.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.TabPageZoneClimatizzate, "TabPageZoneClimatizzate")
        Me.TabPageZoneClimatizzate.Name = "TabPageZoneClimatizzate"
        Me.TabPageZoneClimatizzate.UseVisualStyleBackColor = True
        '
        'ListViewZoneClimatizzate
        '
        Me.ListViewZoneClimatizzate.CheckBoxes = True
        Me.ListViewZoneClimatizzate.HideSelection = False
        resources.ApplyResources(Me.ListViewZoneClimatizzate, "ListViewZoneClimatizzate")
        Me.ListViewZoneClimatizzate.Name = "ListViewZoneClimatizzate"
        Me.ListViewZoneClimatizzate.UseCompatibleStateImageBehavior = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'SuperToolTipLambdaG
        '
        Me.SuperToolTipLambdaG.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipZ
        '
        Me.SuperToolTipZ.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipAlfaair
        '
        Me.SuperToolTipAlfaair.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipLambda
        '
        Me.SuperToolTipLambda.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'chkRipetiSuZone
        '
        resources.ApplyResources(Me.chkRipetiSuZone, "chkRipetiSuZone")
        '
        '
        '
        Me.chkRipetiSuZone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipetiSuZone.Name = "chkRipetiSuZone"
        Me.chkRipetiSuZone.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'frm_Tubo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkRipetiSuZone)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Tubo"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelAlfa.ResumeLayout(False)
        Me.PanelAlfa.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelLambdaG.ResumeLayout(False)
        Me.PanelLambdaG.PerformLayout()
        Me.Panelz.ResumeLayout(False)
        Me.Panelz.PerformLayout()
        Me.PanelE.ResumeLayout(False)
        Me.PanelE.PerformLayout()
        CType(Me.PictureBox_d_piccola, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelZonaCompetenza.ResumeLayout(False)
        Me.PanelZonaCompetenza.PerformLayout()
        Me.PanelPrecalcolate.ResumeLayout(False)
        Me.PanelPrecalcolate.PerformLayout()
        Me.PanelPSI.ResumeLayout(False)
        Me.PanelPSI.PerformLayout()
        Me.PanelChk.ResumeLayout(False)
        Me.PanelChk.PerformLayout()
        Me.PanelOpaca.ResumeLayout(False)
        Me.PanelOpaca.PerformLayout()
        Me.PanelStrati.ResumeLayout(False)
        Me.PanelStrati.PerformLayout()
        CType(Me.PictureBoxD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxD2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageZoneClimatizzate.ResumeLayout(False)
        Me.TabPageZoneClimatizzate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
