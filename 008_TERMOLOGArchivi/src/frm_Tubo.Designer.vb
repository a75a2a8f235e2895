Partial Class frm_Tubo
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Me.chkEscludiRecupero_2013 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelPSI = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkUAutomatica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblU = New System.Windows.Forms.Label()
        Me.txtU = New System.Windows.Forms.TextBox()
        Me.PanelChk = New System.Windows.Forms.Panel()
        Me.chkFlangiaBocchettone = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkValvolaMiscelatrice = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPompaCircolazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkStaffaggiLinea = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBox_d_piccola = New System.Windows.Forms.PictureBox()
        Me.PanelOpaca = New System.Windows.Forms.Panel()
        Me.lblUMUiImposta = New System.Windows.Forms.Label()
        Me.lblUeImposto = New System.Windows.Forms.Label()
        Me.lblUiImposto = New System.Windows.Forms.Label()
        Me.chkUiUeImposte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtUiImposta = New System.Windows.Forms.TextBox()
        Me.lblUMUeImposta = New System.Windows.Forms.Label()
        Me.txtUeImposta = New System.Windows.Forms.TextBox()
        Me.cmbOpaca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOpaca = New System.Windows.Forms.Label()
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtd = New System.Windows.Forms.TextBox()
        Me.PanelPrecalcolate = New System.Windows.Forms.Panel()
        Me.cmbPrecalcolate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.PanelE = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtE = New System.Windows.Forms.TextBox()
        Me.Panelz = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtz = New System.Windows.Forms.TextBox()
        Me.PanelAlfa = New System.Windows.Forms.Panel()
        Me.lblAlfa = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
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
        Me.PanelLambdaG = New System.Windows.Forms.Panel()
        Me.cmdAiuto = New System.Windows.Forms.Button()
        Me.ListView_Suggerisci = New System.Windows.Forms.ListView()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLambdaG = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuperToolTipLambdaG = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipZ = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipAlfaair = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipLambda = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelZonaCompetenza = New System.Windows.Forms.Panel()
        Me.cmbZonaCompetenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblZonaCompetenza = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelPSI.SuspendLayout()
        Me.PanelChk.SuspendLayout()
        CType(Me.PictureBox_d_piccola, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOpaca.SuspendLayout()
        Me.PanelPrecalcolate.SuspendLayout()
        Me.PanelE.SuspendLayout()
        Me.Panelz.SuspendLayout()
        Me.PanelAlfa.SuspendLayout()
        Me.PanelStrati.SuspendLayout()
        CType(Me.PictureBoxD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxD2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLambdaG.SuspendLayout()
        Me.PanelZonaCompetenza.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(648, 578)
        Me.TabControl1.TabIndex = 79
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(640, 552)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Classificazione tubazione"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbTipo)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDescrizione)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(634, 546)
        Me.GroupBox2.TabIndex = 33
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
        Me.cmbTipo.ItemHeight = 15
        Me.cmbTipo.Location = New System.Drawing.Point(75, 49)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(540, 21)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipo.TabIndex = 663
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(75, 76)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(540, 450)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Clicca per cambiare tipo di tubazione")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Descrizione"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(75, 22)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(540, 21)
        Me.txtDescrizione.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(27, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Tipo"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(640, 552)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dati e calcolo trasmittanza lineica"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PanelZonaCompetenza)
        Me.GroupBox1.Controls.Add(Me.chkEscludiRecupero_2013)
        Me.GroupBox1.Controls.Add(Me.PanelPSI)
        Me.GroupBox1.Controls.Add(Me.PanelChk)
        Me.GroupBox1.Controls.Add(Me.PictureBox_d_piccola)
        Me.GroupBox1.Controls.Add(Me.PanelOpaca)
        Me.GroupBox1.Controls.Add(Me.cmbDisposizione)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtd)
        Me.GroupBox1.Controls.Add(Me.PanelPrecalcolate)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtL)
        Me.GroupBox1.Controls.Add(Me.PanelE)
        Me.GroupBox1.Controls.Add(Me.Panelz)
        Me.GroupBox1.Controls.Add(Me.PanelAlfa)
        Me.GroupBox1.Controls.Add(Me.PanelStrati)
        Me.GroupBox1.Controls.Add(Me.PanelLambdaG)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(634, 546)
        Me.GroupBox1.TabIndex = 131
        Me.GroupBox1.TabStop = False
        '
        'chkEscludiRecupero_2013
        '
        Me.chkEscludiRecupero_2013.AutoSize = True
        Me.chkEscludiRecupero_2013.Location = New System.Drawing.Point(18, 519)
        Me.chkEscludiRecupero_2013.Name = "chkEscludiRecupero_2013"
        Me.chkEscludiRecupero_2013.Size = New System.Drawing.Size(247, 17)
        Me.chkEscludiRecupero_2013.TabIndex = 682
        Me.chkEscludiRecupero_2013.Text = "Escludi recupero da questo tratto di tubazione"
        Me.chkEscludiRecupero_2013.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelPSI
        '
        Me.PanelPSI.Controls.Add(Me.Label23)
        Me.PanelPSI.Controls.Add(Me.chkUAutomatica)
        Me.PanelPSI.Controls.Add(Me.lblU)
        Me.PanelPSI.Controls.Add(Me.txtU)
        Me.PanelPSI.Location = New System.Drawing.Point(314, 452)
        Me.PanelPSI.Name = "PanelPSI"
        Me.PanelPSI.Size = New System.Drawing.Size(317, 31)
        Me.PanelPSI.TabIndex = 679
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(267, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(43, 13)
        Me.Label23.TabIndex = 126
        Me.Label23.Text = "W/(mK)"
        '
        'chkUAutomatica
        '
        Me.chkUAutomatica.AutoSize = True
        Me.chkUAutomatica.Location = New System.Drawing.Point(11, 7)
        Me.chkUAutomatica.Name = "chkUAutomatica"
        Me.chkUAutomatica.Size = New System.Drawing.Size(146, 17)
        Me.chkUAutomatica.TabIndex = 125
        Me.chkUAutomatica.Text = "Calcola automaticamente"
        Me.chkUAutomatica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblU
        '
        Me.lblU.AutoSize = True
        Me.lblU.Font = New System.Drawing.Font("Symbol", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblU.ForeColor = System.Drawing.Color.Black
        Me.lblU.Location = New System.Drawing.Point(163, 3)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(21, 20)
        Me.lblU.TabIndex = 80
        Me.lblU.Text = "y"
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtU
        '
        Me.txtU.BackColor = System.Drawing.Color.White
        Me.txtU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtU.ForeColor = System.Drawing.Color.Black
        Me.txtU.Location = New System.Drawing.Point(187, 5)
        Me.txtU.Name = "txtU"
        Me.txtU.Size = New System.Drawing.Size(77, 21)
        Me.txtU.TabIndex = 4
        Me.txtU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelChk
        '
        Me.PanelChk.Controls.Add(Me.chkFlangiaBocchettone)
        Me.PanelChk.Controls.Add(Me.chkValvolaMiscelatrice)
        Me.PanelChk.Controls.Add(Me.chkPompaCircolazione)
        Me.PanelChk.Controls.Add(Me.Label4)
        Me.PanelChk.Controls.Add(Me.chkStaffaggiLinea)
        Me.PanelChk.Location = New System.Drawing.Point(11, 133)
        Me.PanelChk.Name = "PanelChk"
        Me.PanelChk.Size = New System.Drawing.Size(620, 50)
        Me.PanelChk.TabIndex = 678
        '
        'chkFlangiaBocchettone
        '
        Me.chkFlangiaBocchettone.AutoSize = True
        Me.chkFlangiaBocchettone.Location = New System.Drawing.Point(374, 31)
        Me.chkFlangiaBocchettone.Name = "chkFlangiaBocchettone"
        Me.chkFlangiaBocchettone.Size = New System.Drawing.Size(136, 17)
        Me.chkFlangiaBocchettone.TabIndex = 3
        Me.chkFlangiaBocchettone.Text = "di flangia, bocchettone"
        Me.chkFlangiaBocchettone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkValvolaMiscelatrice
        '
        Me.chkValvolaMiscelatrice.AutoSize = True
        Me.chkValvolaMiscelatrice.Location = New System.Drawing.Point(374, 10)
        Me.chkValvolaMiscelatrice.Name = "chkValvolaMiscelatrice"
        Me.chkValvolaMiscelatrice.Size = New System.Drawing.Size(129, 17)
        Me.chkValvolaMiscelatrice.TabIndex = 1
        Me.chkValvolaMiscelatrice.Text = "di valvola miscelatrice"
        Me.chkValvolaMiscelatrice.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPompaCircolazione
        '
        Me.chkPompaCircolazione.AutoSize = True
        Me.chkPompaCircolazione.Location = New System.Drawing.Point(235, 31)
        Me.chkPompaCircolazione.Name = "chkPompaCircolazione"
        Me.chkPompaCircolazione.Size = New System.Drawing.Size(138, 17)
        Me.chkPompaCircolazione.TabIndex = 2
        Me.chkPompaCircolazione.Text = "di pompa di circolazione"
        Me.chkPompaCircolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(225, 13)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "Interruzione dell'isolamento in corrispondenza"
        '
        'chkStaffaggiLinea
        '
        Me.chkStaffaggiLinea.AutoSize = True
        Me.chkStaffaggiLinea.Location = New System.Drawing.Point(235, 10)
        Me.chkStaffaggiLinea.Name = "chkStaffaggiLinea"
        Me.chkStaffaggiLinea.Size = New System.Drawing.Size(130, 17)
        Me.chkStaffaggiLinea.TabIndex = 0
        Me.chkStaffaggiLinea.Text = "degli staffaggi di linea"
        Me.chkStaffaggiLinea.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PictureBox_d_piccola
        '
        Me.PictureBox_d_piccola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_d_piccola.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.PictureBox_d_piccola.Location = New System.Drawing.Point(360, 284)
        Me.PictureBox_d_piccola.Name = "PictureBox_d_piccola"
        Me.PictureBox_d_piccola.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_d_piccola.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_d_piccola.TabIndex = 677
        Me.PictureBox_d_piccola.TabStop = False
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
        Me.PanelOpaca.Location = New System.Drawing.Point(10, 390)
        Me.PanelOpaca.Name = "PanelOpaca"
        Me.PanelOpaca.Size = New System.Drawing.Size(621, 56)
        Me.PanelOpaca.TabIndex = 665
        '
        'lblUMUiImposta
        '
        Me.lblUMUiImposta.AutoSize = True
        Me.lblUMUiImposta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUMUiImposta.ForeColor = System.Drawing.Color.Black
        Me.lblUMUiImposta.Location = New System.Drawing.Point(454, 4)
        Me.lblUMUiImposta.Name = "lblUMUiImposta"
        Me.lblUMUiImposta.Size = New System.Drawing.Size(48, 13)
        Me.lblUMUiImposta.TabIndex = 673
        Me.lblUMUiImposta.Text = "W/(m²K)"
        Me.lblUMUiImposta.Visible = False
        '
        'lblUeImposto
        '
        Me.lblUeImposto.AutoSize = True
        Me.lblUeImposto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUeImposto.ForeColor = System.Drawing.Color.Black
        Me.lblUeImposto.Location = New System.Drawing.Point(349, 31)
        Me.lblUeImposto.Name = "lblUeImposto"
        Me.lblUeImposto.Size = New System.Drawing.Size(20, 13)
        Me.lblUeImposto.TabIndex = 672
        Me.lblUeImposto.Text = "Ue"
        Me.lblUeImposto.Visible = False
        '
        'lblUiImposto
        '
        Me.lblUiImposto.AutoSize = True
        Me.lblUiImposto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUiImposto.ForeColor = System.Drawing.Color.Black
        Me.lblUiImposto.Location = New System.Drawing.Point(351, 4)
        Me.lblUiImposto.Name = "lblUiImposto"
        Me.lblUiImposto.Size = New System.Drawing.Size(16, 13)
        Me.lblUiImposto.TabIndex = 671
        Me.lblUiImposto.Text = "Ui"
        Me.lblUiImposto.Visible = False
        '
        'chkUiUeImposte
        '
        Me.chkUiUeImposte.AutoSize = True
        Me.chkUiUeImposte.Location = New System.Drawing.Point(8, 3)
        Me.chkUiUeImposte.Name = "chkUiUeImposte"
        Me.chkUiUeImposte.Size = New System.Drawing.Size(220, 17)
        Me.chkUiUeImposte.TabIndex = 670
        Me.chkUiUeImposte.Text = "Trasmittanza interna ed esterna imposte"
        Me.chkUiUeImposte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtUiImposta
        '
        Me.txtUiImposta.BackColor = System.Drawing.Color.White
        Me.txtUiImposta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUiImposta.ForeColor = System.Drawing.Color.Black
        Me.txtUiImposta.Location = New System.Drawing.Point(371, 1)
        Me.txtUiImposta.Name = "txtUiImposta"
        Me.txtUiImposta.Size = New System.Drawing.Size(77, 21)
        Me.txtUiImposta.TabIndex = 668
        Me.txtUiImposta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUiImposta.Visible = False
        '
        'lblUMUeImposta
        '
        Me.lblUMUeImposta.AutoSize = True
        Me.lblUMUeImposta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUMUeImposta.ForeColor = System.Drawing.Color.Black
        Me.lblUMUeImposta.Location = New System.Drawing.Point(454, 31)
        Me.lblUMUeImposta.Name = "lblUMUeImposta"
        Me.lblUMUeImposta.Size = New System.Drawing.Size(48, 13)
        Me.lblUMUeImposta.TabIndex = 667
        Me.lblUMUeImposta.Text = "W/(m²K)"
        Me.lblUMUeImposta.Visible = False
        '
        'txtUeImposta
        '
        Me.txtUeImposta.BackColor = System.Drawing.Color.White
        Me.txtUeImposta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUeImposta.ForeColor = System.Drawing.Color.Black
        Me.txtUeImposta.Location = New System.Drawing.Point(371, 28)
        Me.txtUeImposta.Name = "txtUeImposta"
        Me.txtUeImposta.Size = New System.Drawing.Size(77, 21)
        Me.txtUeImposta.TabIndex = 666
        Me.txtUeImposta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUeImposta.Visible = False
        '
        'cmbOpaca
        '
        Me.cmbOpaca.DisplayMember = "Text"
        Me.cmbOpaca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOpaca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpaca.DropDownWidth = 291
        Me.cmbOpaca.ForeColor = System.Drawing.Color.Black
        Me.cmbOpaca.FormattingEnabled = True
        Me.cmbOpaca.ItemHeight = 15
        Me.cmbOpaca.Location = New System.Drawing.Point(191, 28)
        Me.cmbOpaca.Name = "cmbOpaca"
        Me.cmbOpaca.Size = New System.Drawing.Size(291, 21)
        Me.cmbOpaca.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbOpaca.TabIndex = 665
        '
        'lblOpaca
        '
        Me.lblOpaca.AutoSize = True
        Me.lblOpaca.Location = New System.Drawing.Point(5, 31)
        Me.lblOpaca.Name = "lblOpaca"
        Me.lblOpaca.Size = New System.Drawing.Size(131, 13)
        Me.lblOpaca.TabIndex = 118
        Me.lblOpaca.Text = "Struttura di alloggiamento"
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.DropDownWidth = 460
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        Me.cmbDisposizione.ItemHeight = 15
        Me.cmbDisposizione.Location = New System.Drawing.Point(201, 54)
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Size = New System.Drawing.Size(377, 21)
        Me.cmbDisposizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDisposizione.TabIndex = 664
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(464, 287)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 13)
        Me.Label37.TabIndex = 18
        Me.Label37.Text = "mm"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "Disposizione"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(334, 286)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "d"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtd
        '
        Me.txtd.Location = New System.Drawing.Point(381, 283)
        Me.txtd.Name = "txtd"
        Me.txtd.Size = New System.Drawing.Size(77, 21)
        Me.txtd.TabIndex = 0
        Me.txtd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelPrecalcolate
        '
        Me.PanelPrecalcolate.Controls.Add(Me.cmbPrecalcolate)
        Me.PanelPrecalcolate.Controls.Add(Me.Label39)
        Me.PanelPrecalcolate.Controls.Add(Me.Label38)
        Me.PanelPrecalcolate.Location = New System.Drawing.Point(11, 108)
        Me.PanelPrecalcolate.Name = "PanelPrecalcolate"
        Me.PanelPrecalcolate.Size = New System.Drawing.Size(620, 22)
        Me.PanelPrecalcolate.TabIndex = 124
        '
        'cmbPrecalcolate
        '
        Me.cmbPrecalcolate.DisplayMember = "Text"
        Me.cmbPrecalcolate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrecalcolate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrecalcolate.DropDownWidth = 55
        Me.cmbPrecalcolate.ForeColor = System.Drawing.Color.Black
        Me.cmbPrecalcolate.FormattingEnabled = True
        Me.cmbPrecalcolate.ItemHeight = 15
        Me.cmbPrecalcolate.Location = New System.Drawing.Point(190, 0)
        Me.cmbPrecalcolate.Name = "cmbPrecalcolate"
        Me.cmbPrecalcolate.Size = New System.Drawing.Size(55, 21)
        Me.cmbPrecalcolate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPrecalcolate.TabIndex = 666
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(251, 3)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(214, 13)
        Me.Label39.TabIndex = 122
        Me.Label39.Text = "rispetto al valore prescritto dal DPR 412/93"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(4, 3)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(123, 13)
        Me.Label38.TabIndex = 121
        Me.Label38.Text = "Spessore isolante pari al"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "Lunghezza netta"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(280, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "m"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(181, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 13)
        Me.Label6.TabIndex = 111
        Me.Label6.Text = "L"
        '
        'txtL
        '
        Me.txtL.Location = New System.Drawing.Point(201, 25)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(77, 21)
        Me.txtL.TabIndex = 107
        Me.txtL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelE
        '
        Me.PanelE.Controls.Add(Me.Label34)
        Me.PanelE.Controls.Add(Me.Label35)
        Me.PanelE.Controls.Add(Me.Label36)
        Me.PanelE.Controls.Add(Me.txtE)
        Me.PanelE.Location = New System.Drawing.Point(329, 334)
        Me.PanelE.Name = "PanelE"
        Me.PanelE.Size = New System.Drawing.Size(302, 22)
        Me.PanelE.TabIndex = 106
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(155, 4)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(122, 13)
        Me.Label34.TabIndex = 104
        Me.Label34.Text = "interasse delle tubazioni"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(137, 4)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(15, 13)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "m"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(5, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(13, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "E"
        '
        'txtE
        '
        Me.txtE.Location = New System.Drawing.Point(52, 1)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(77, 21)
        Me.txtE.TabIndex = 0
        Me.txtE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panelz
        '
        Me.Panelz.Controls.Add(Me.Label33)
        Me.Panelz.Controls.Add(Me.Label32)
        Me.Panelz.Controls.Add(Me.Label31)
        Me.Panelz.Controls.Add(Me.txtz)
        Me.Panelz.Location = New System.Drawing.Point(329, 306)
        Me.Panelz.Name = "Panelz"
        Me.Panelz.Size = New System.Drawing.Size(302, 22)
        Me.Panelz.TabIndex = 105
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(155, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(106, 13)
        Me.Label33.TabIndex = 100
        Me.Label33.Text = "profondità di incasso"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(137, 4)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(15, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "m"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(12, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "z"
        '
        'txtz
        '
        Me.txtz.Location = New System.Drawing.Point(52, 1)
        Me.txtz.Name = "txtz"
        Me.txtz.Size = New System.Drawing.Size(77, 21)
        Me.txtz.TabIndex = 2
        Me.txtz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelAlfa
        '
        Me.PanelAlfa.Controls.Add(Me.lblAlfa)
        Me.PanelAlfa.Controls.Add(Me.Label30)
        Me.PanelAlfa.Controls.Add(Me.Label29)
        Me.PanelAlfa.Controls.Add(Me.Label28)
        Me.PanelAlfa.Location = New System.Drawing.Point(315, 22)
        Me.PanelAlfa.Name = "PanelAlfa"
        Me.PanelAlfa.Size = New System.Drawing.Size(158, 26)
        Me.PanelAlfa.TabIndex = 96
        '
        'lblAlfa
        '
        Me.lblAlfa.AllowDrop = True
        Me.lblAlfa.AutoSize = True
        Me.lblAlfa.Location = New System.Drawing.Point(97, 7)
        Me.lblAlfa.Name = "lblAlfa"
        Me.lblAlfa.Size = New System.Drawing.Size(13, 13)
        Me.lblAlfa.TabIndex = 100
        Me.lblAlfa.Text = "0"
        Me.lblAlfa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(19, 13)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(15, 11)
        Me.Label30.TabIndex = 99
        Me.Label30.Text = "air"
        '
        'Label29
        '
        Me.Label29.AllowDrop = True
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(119, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 13)
        Me.Label29.TabIndex = 98
        Me.Label29.Text = "W/m²K"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Symbol", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label28.Location = New System.Drawing.Point(7, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 15)
        Me.Label28.TabIndex = 97
        Me.Label28.Text = "a"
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
        Me.PanelStrati.Location = New System.Drawing.Point(11, 187)
        Me.PanelStrati.Name = "PanelStrati"
        Me.PanelStrati.Size = New System.Drawing.Size(620, 90)
        Me.PanelStrati.TabIndex = 91
        '
        'cmbNStratiIsolanti
        '
        Me.cmbNStratiIsolanti.DisplayMember = "Text"
        Me.cmbNStratiIsolanti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNStratiIsolanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNStratiIsolanti.DropDownWidth = 55
        Me.cmbNStratiIsolanti.ForeColor = System.Drawing.Color.Black
        Me.cmbNStratiIsolanti.FormattingEnabled = True
        Me.cmbNStratiIsolanti.ItemHeight = 15
        Me.cmbNStratiIsolanti.Location = New System.Drawing.Point(98, 19)
        Me.cmbNStratiIsolanti.Name = "cmbNStratiIsolanti"
        Me.cmbNStratiIsolanti.Size = New System.Drawing.Size(55, 21)
        Me.cmbNStratiIsolanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbNStratiIsolanti.TabIndex = 678
        '
        'PictureBoxD1
        '
        Me.PictureBoxD1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxD1.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.PictureBoxD1.Location = New System.Drawing.Point(339, 3)
        Me.PictureBoxD1.Name = "PictureBoxD1"
        Me.PictureBoxD1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxD1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxD1.TabIndex = 677
        Me.PictureBoxD1.TabStop = False
        '
        'PictureBoxD2
        '
        Me.PictureBoxD2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxD2.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.PictureBoxD2.Location = New System.Drawing.Point(551, 3)
        Me.PictureBoxD2.Name = "PictureBoxD2"
        Me.PictureBoxD2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxD2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxD2.TabIndex = 676
        Me.PictureBoxD2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(487, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "D [mm]"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(419, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = " [W/mK]"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label26.Location = New System.Drawing.Point(410, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(12, 13)
        Me.Label26.TabIndex = 87
        Me.Label26.Text = "l"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 75
        Me.Label13.Text = "N° strati isolanti"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(166, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(18, 13)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = "1°"
        '
        'txtD6
        '
        Me.txtD6.Enabled = False
        Me.txtD6.Location = New System.Drawing.Point(490, 65)
        Me.txtD6.Name = "txtD6"
        Me.txtD6.Size = New System.Drawing.Size(77, 21)
        Me.txtD6.TabIndex = 35
        Me.txtD6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtD5
        '
        Me.txtD5.Enabled = False
        Me.txtD5.Location = New System.Drawing.Point(490, 42)
        Me.txtD5.Name = "txtD5"
        Me.txtD5.Size = New System.Drawing.Size(77, 21)
        Me.txtD5.TabIndex = 33
        Me.txtD5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(380, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(18, 13)
        Me.Label44.TabIndex = 15
        Me.Label44.Text = "6°"
        '
        'txtLambda6
        '
        Me.txtLambda6.Enabled = False
        Me.txtLambda6.Location = New System.Drawing.Point(404, 65)
        Me.txtLambda6.Name = "txtLambda6"
        Me.txtLambda6.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda6.TabIndex = 34
        Me.txtLambda6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(380, 45)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(18, 13)
        Me.Label46.TabIndex = 13
        Me.Label46.Text = "5°"
        '
        'txtLambda5
        '
        Me.txtLambda5.Enabled = False
        Me.txtLambda5.Location = New System.Drawing.Point(404, 42)
        Me.txtLambda5.Name = "txtLambda5"
        Me.txtLambda5.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda5.TabIndex = 32
        Me.txtLambda5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtD4
        '
        Me.txtD4.Enabled = False
        Me.txtD4.Location = New System.Drawing.Point(490, 19)
        Me.txtD4.Name = "txtD4"
        Me.txtD4.Size = New System.Drawing.Size(77, 21)
        Me.txtD4.TabIndex = 31
        Me.txtD4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtD3
        '
        Me.txtD3.Enabled = False
        Me.txtD3.Location = New System.Drawing.Point(278, 65)
        Me.txtD3.Name = "txtD3"
        Me.txtD3.Size = New System.Drawing.Size(77, 21)
        Me.txtD3.TabIndex = 29
        Me.txtD3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(276, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 13)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "D [mm]"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtD2
        '
        Me.txtD2.Enabled = False
        Me.txtD2.Location = New System.Drawing.Point(278, 42)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(77, 21)
        Me.txtD2.TabIndex = 27
        Me.txtD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtD1
        '
        Me.txtD1.Enabled = False
        Me.txtD1.Location = New System.Drawing.Point(278, 19)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.Size = New System.Drawing.Size(77, 21)
        Me.txtD1.TabIndex = 25
        Me.txtD1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(380, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "4°"
        '
        'txtLambda4
        '
        Me.txtLambda4.Enabled = False
        Me.txtLambda4.Location = New System.Drawing.Point(404, 19)
        Me.txtLambda4.Name = "txtLambda4"
        Me.txtLambda4.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda4.TabIndex = 30
        Me.txtLambda4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(166, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(18, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "3°"
        '
        'txtLambda3
        '
        Me.txtLambda3.Enabled = False
        Me.txtLambda3.Location = New System.Drawing.Point(190, 65)
        Me.txtLambda3.Name = "txtLambda3"
        Me.txtLambda3.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda3.TabIndex = 28
        Me.txtLambda3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(166, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "2°"
        '
        'txtLambda2
        '
        Me.txtLambda2.Enabled = False
        Me.txtLambda2.Location = New System.Drawing.Point(190, 42)
        Me.txtLambda2.Name = "txtLambda2"
        Me.txtLambda2.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda2.TabIndex = 26
        Me.txtLambda2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(206, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = " [W/mK]"
        '
        'txtLambda1
        '
        Me.txtLambda1.Enabled = False
        Me.txtLambda1.Location = New System.Drawing.Point(190, 19)
        Me.txtLambda1.Name = "txtLambda1"
        Me.txtLambda1.Size = New System.Drawing.Size(77, 21)
        Me.txtLambda1.TabIndex = 24
        Me.txtLambda1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label3.Location = New System.Drawing.Point(197, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "l"
        '
        'PanelLambdaG
        '
        Me.PanelLambdaG.Controls.Add(Me.cmdAiuto)
        Me.PanelLambdaG.Controls.Add(Me.ListView_Suggerisci)
        Me.PanelLambdaG.Controls.Add(Me.Label27)
        Me.PanelLambdaG.Controls.Add(Me.Label17)
        Me.PanelLambdaG.Controls.Add(Me.Label14)
        Me.PanelLambdaG.Controls.Add(Me.txtLambdaG)
        Me.PanelLambdaG.Location = New System.Drawing.Point(11, 283)
        Me.PanelLambdaG.Name = "PanelLambdaG"
        Me.PanelLambdaG.Size = New System.Drawing.Size(312, 101)
        Me.PanelLambdaG.TabIndex = 92
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAiuto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.Location = New System.Drawing.Point(190, 1)
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAiuto.Size = New System.Drawing.Size(45, 21)
        Me.cmdAiuto.TabIndex = 164
        Me.cmdAiuto.Text = "&Aiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'ListView_Suggerisci
        '
        Me.ListView_Suggerisci.BackColor = System.Drawing.SystemColors.Window
        Me.ListView_Suggerisci.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView_Suggerisci.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListView_Suggerisci.LabelEdit = True
        Me.ListView_Suggerisci.Location = New System.Drawing.Point(51, 24)
        Me.ListView_Suggerisci.Name = "ListView_Suggerisci"
        Me.ListView_Suggerisci.Size = New System.Drawing.Size(128, 22)
        Me.ListView_Suggerisci.TabIndex = 163
        Me.ListView_Suggerisci.UseCompatibleStateImageBehavior = False
        Me.ListView_Suggerisci.View = System.Windows.Forms.View.Details
        Me.ListView_Suggerisci.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(14, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(12, 11)
        Me.Label27.TabIndex = 90
        Me.Label27.Text = "G"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(12, 13)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "l"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(134, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "W/mK"
        '
        'txtLambdaG
        '
        Me.txtLambdaG.Location = New System.Drawing.Point(51, 1)
        Me.txtLambdaG.Name = "txtLambdaG"
        Me.txtLambdaG.Size = New System.Drawing.Size(77, 21)
        Me.txtLambdaG.TabIndex = 0
        Me.txtLambdaG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(518, 596)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(593, 596)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Annulla"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'PanelZonaCompetenza
        '
        Me.PanelZonaCompetenza.Controls.Add(Me.cmbZonaCompetenza)
        Me.PanelZonaCompetenza.Controls.Add(Me.lblZonaCompetenza)
        Me.PanelZonaCompetenza.Location = New System.Drawing.Point(10, 80)
        Me.PanelZonaCompetenza.Name = "PanelZonaCompetenza"
        Me.PanelZonaCompetenza.Size = New System.Drawing.Size(621, 22)
        Me.PanelZonaCompetenza.TabIndex = 683
        '
        'cmbZonaCompetenza
        '
        Me.cmbZonaCompetenza.DisplayMember = "Text"
        Me.cmbZonaCompetenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaCompetenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaCompetenza.DropDownWidth = 291
        Me.cmbZonaCompetenza.FormattingEnabled = True
        Me.cmbZonaCompetenza.ItemHeight = 15
        Me.cmbZonaCompetenza.Location = New System.Drawing.Point(191, 0)
        Me.cmbZonaCompetenza.Name = "cmbZonaCompetenza"
        Me.cmbZonaCompetenza.Size = New System.Drawing.Size(377, 21)
        Me.cmbZonaCompetenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbZonaCompetenza.TabIndex = 665
        '
        'lblZonaCompetenza
        '
        Me.lblZonaCompetenza.AutoSize = True
        Me.lblZonaCompetenza.Location = New System.Drawing.Point(5, 3)
        Me.lblZonaCompetenza.Name = "lblZonaCompetenza"
        Me.lblZonaCompetenza.Size = New System.Drawing.Size(152, 13)
        Me.lblZonaCompetenza.TabIndex = 118
        Me.lblZonaCompetenza.Text = "Zona riscaldata di competenza"
        '
        'frm_Tubo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(668, 631)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Tubo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tubazione"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelPSI.ResumeLayout(False)
        Me.PanelPSI.PerformLayout()
        Me.PanelChk.ResumeLayout(False)
        Me.PanelChk.PerformLayout()
        CType(Me.PictureBox_d_piccola, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOpaca.ResumeLayout(False)
        Me.PanelOpaca.PerformLayout()
        Me.PanelPrecalcolate.ResumeLayout(False)
        Me.PanelPrecalcolate.PerformLayout()
        Me.PanelE.ResumeLayout(False)
        Me.PanelE.PerformLayout()
        Me.Panelz.ResumeLayout(False)
        Me.Panelz.PerformLayout()
        Me.PanelAlfa.ResumeLayout(False)
        Me.PanelAlfa.PerformLayout()
        Me.PanelStrati.ResumeLayout(False)
        Me.PanelStrati.PerformLayout()
        CType(Me.PictureBoxD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxD2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLambdaG.ResumeLayout(False)
        Me.PanelLambdaG.PerformLayout()
        Me.PanelZonaCompetenza.ResumeLayout(False)
        Me.PanelZonaCompetenza.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
