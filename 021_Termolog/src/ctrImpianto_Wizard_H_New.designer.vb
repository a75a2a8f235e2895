Partial Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkARIA_H = New System.Windows.Forms.CheckBox()
        Me.cmbRisc_Diretto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnSelGenDir = New System.Windows.Forms.Button()
        Me.chkCAM_H = New System.Windows.Forms.CheckBox()
        Me.chkSPLIT_H = New System.Windows.Forms.CheckBox()
        Me.chkUtilizzaXRaff2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIdronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelIdronico = New System.Windows.Forms.Panel()
        Me.chkRAD_H = New System.Windows.Forms.CheckBox()
        Me.chkPAN_H = New System.Windows.Forms.CheckBox()
        Me.chkFAN_H = New System.Windows.Forms.CheckBox()
        Me.chkUtilizzaXRaff1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnSelGenIdro = New System.Windows.Forms.Button()
        Me.cmbRisc_Idronico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmbRisc_Aria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtTargaIdronico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbDistribuzioneIdro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.cmbDistribuzioneAria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.chkH_Indipendenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAnnoManutenzioneAria = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoInstallazioneAria = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTargaAria = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoH = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoManutenzione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMillesimi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoManutenzioneDiretto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoDiretto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTargaDiretto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelAriaCanalizzata = New System.Windows.Forms.Panel()
        Me.PanelDiretto = New System.Windows.Forms.Panel()
        Me.PanelHAria = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelHIdronico = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelHDiretto = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.CtrSI_ScegliUIIdro = New Termolog.ctrSI_ScegliUI()
        Me.PanelCircuiti = New System.Windows.Forms.Panel()
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelIdronico.SuspendLayout()
        Me.PanelAriaCanalizzata.SuspendLayout()
        Me.PanelDiretto.SuspendLayout()
        Me.PanelHAria.SuspendLayout()
        Me.PanelHIdronico.SuspendLayout()
        Me.PanelHDiretto.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.PanelCircuiti.SuspendLayout()
        Me.PanelRipartizione.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkARIA_H
        '
        Me.chkARIA_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkARIA_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkARIA_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkARIA_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkARIA_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkARIA_H.Image = My.Resources.Resources.centrale_aria
        Me.chkARIA_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkARIA_H.Location = New System.Drawing.Point(5, 5)
        Me.chkARIA_H.Name = "chkARIA_H"
        Me.chkARIA_H.Size = New System.Drawing.Size(272, 68)
        Me.chkARIA_H.TabIndex = 0
        Me.chkARIA_H.Text = "Aria canalizzata"
        Me.chkARIA_H.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkARIA_H.UseVisualStyleBackColor = True
        '
        'cmbRisc_Diretto
        '
        Me.cmbRisc_Diretto.DisplayMember = "Text"
        Me.cmbRisc_Diretto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Diretto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Diretto.DropDownWidth = 400
        Me.cmbRisc_Diretto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbRisc_Diretto.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Diretto.FormattingEnabled = True
        Me.cmbRisc_Diretto.ItemHeight = 19
        Me.cmbRisc_Diretto.Location = New System.Drawing.Point(41, 173)
        Me.cmbRisc_Diretto.Name = "cmbRisc_Diretto"
        Me.cmbRisc_Diretto.Size = New System.Drawing.Size(290, 25)
        Me.cmbRisc_Diretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbRisc_Diretto.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Diretto, "Elenco generatori preferiti di archivio")
        '
        'btnSelGenDir
        '
        Me.btnSelGenDir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSelGenDir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelGenDir.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSelGenDir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelGenDir.Location = New System.Drawing.Point(337, 173)
        Me.btnSelGenDir.Name = "btnSelGenDir"
        Me.btnSelGenDir.Size = New System.Drawing.Size(31, 25)
        Me.btnSelGenDir.TabIndex = 2
        Me.btnSelGenDir.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSelGenDir, "Seleziona generatore da archivio")
        Me.btnSelGenDir.UseVisualStyleBackColor = True
        '
        'chkCAM_H
        '
        Me.chkCAM_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCAM_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkCAM_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkCAM_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkCAM_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkCAM_H.Image = My.Resources.Resources.camino_
        Me.chkCAM_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCAM_H.Location = New System.Drawing.Point(5, 5)
        Me.chkCAM_H.Name = "chkCAM_H"
        Me.chkCAM_H.Size = New System.Drawing.Size(67, 67)
        Me.chkCAM_H.TabIndex = 0
        Me.chkCAM_H.Text = "Camini"
        Me.chkCAM_H.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkCAM_H.UseVisualStyleBackColor = True
        '
        'chkSPLIT_H
        '
        Me.chkSPLIT_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSPLIT_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSPLIT_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkSPLIT_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkSPLIT_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSPLIT_H.Image = My.Resources.Resources.split
        Me.chkSPLIT_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSPLIT_H.Location = New System.Drawing.Point(96, 5)
        Me.chkSPLIT_H.Name = "chkSPLIT_H"
        Me.chkSPLIT_H.Size = New System.Drawing.Size(67, 67)
        Me.chkSPLIT_H.TabIndex = 19
        Me.chkSPLIT_H.Text = "Split"
        Me.chkSPLIT_H.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkSPLIT_H.UseVisualStyleBackColor = True
        '
        'chkUtilizzaXRaff2
        '
        Me.chkUtilizzaXRaff2.AutoSize = True
        '
        '
        '
        Me.chkUtilizzaXRaff2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtilizzaXRaff2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkUtilizzaXRaff2.Location = New System.Drawing.Point(42, 352)
        Me.chkUtilizzaXRaff2.Name = "chkUtilizzaXRaff2"
        Me.chkUtilizzaXRaff2.Size = New System.Drawing.Size(332, 20)
        Me.chkUtilizzaXRaff2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkUtilizzaXRaff2.TabIndex = 6
        Me.chkUtilizzaXRaff2.Text = "Questo impianto è usato anche per il raffrescamento"
        '
        'chkRipartisci
        '
        Me.chkRipartisci.AutoSize = True
        '
        '
        '
        Me.chkRipartisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipartisci.FocusCuesEnabled = False
        Me.chkRipartisci.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRipartisci.Location = New System.Drawing.Point(46, 40)
        Me.chkRipartisci.Name = "chkRipartisci"
        Me.chkRipartisci.Size = New System.Drawing.Size(138, 20)
        Me.chkRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkRipartisci.TabIndex = 668
        Me.chkRipartisci.Text = "Ripartisci l'impianto"
        '
        'chkAria
        '
        Me.chkAria.AutoSize = True
        '
        '
        '
        Me.chkAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAria.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkAria.ForeColor = System.Drawing.Color.Gray
        Me.chkAria.Location = New System.Drawing.Point(219, 21)
        Me.chkAria.Name = "chkAria"
        Me.chkAria.Size = New System.Drawing.Size(171, 20)
        Me.chkAria.TabIndex = 43
        Me.chkAria.Text = "Circuito aria canalizzata"
        Me.chkAria.Visible = False
        '
        'chkIdronico
        '
        Me.chkIdronico.AutoSize = True
        '
        '
        '
        Me.chkIdronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdronico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIdronico.ForeColor = System.Drawing.Color.Gray
        Me.chkIdronico.Location = New System.Drawing.Point(313, 48)
        Me.chkIdronico.Name = "chkIdronico"
        Me.chkIdronico.Size = New System.Drawing.Size(376, 20)
        Me.chkIdronico.TabIndex = 42
        Me.chkIdronico.Text = "Radiatori, pannelli radianti, ventilconvettori, termoconvettori"
        Me.chkIdronico.Visible = False
        '
        'chkDiretto
        '
        Me.chkDiretto.AutoSize = True
        '
        '
        '
        Me.chkDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiretto.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkDiretto.ForeColor = System.Drawing.Color.Gray
        Me.chkDiretto.Location = New System.Drawing.Point(809, 19)
        Me.chkDiretto.Name = "chkDiretto"
        Me.chkDiretto.Size = New System.Drawing.Size(226, 20)
        Me.chkDiretto.TabIndex = 41
        Me.chkDiretto.Text = "Camini, termocamini, stufe, split"
        Me.chkDiretto.Visible = False
        '
        'PanelIdronico
        '
        Me.PanelIdronico.AutoSize = True
        Me.PanelIdronico.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelIdronico.Controls.Add(Me.chkRAD_H)
        Me.PanelIdronico.Controls.Add(Me.chkPAN_H)
        Me.PanelIdronico.Controls.Add(Me.chkFAN_H)
        Me.PanelIdronico.Enabled = False
        Me.PanelIdronico.Location = New System.Drawing.Point(26, 42)
        Me.PanelIdronico.Name = "PanelIdronico"
        Me.PanelIdronico.Size = New System.Drawing.Size(264, 75)
        Me.PanelIdronico.TabIndex = 0
        '
        'chkRAD_H
        '
        Me.chkRAD_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRAD_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRAD_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkRAD_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkRAD_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRAD_H.Image = My.Resources.Resources.radiatori_
        Me.chkRAD_H.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkRAD_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRAD_H.Location = New System.Drawing.Point(5, 5)
        Me.chkRAD_H.Name = "chkRAD_H"
        Me.chkRAD_H.Size = New System.Drawing.Size(74, 67)
        Me.chkRAD_H.TabIndex = 0
        Me.chkRAD_H.Text = "Radiatori"
        Me.chkRAD_H.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkRAD_H.UseVisualStyleBackColor = True
        '
        'chkPAN_H
        '
        Me.chkPAN_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPAN_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPAN_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkPAN_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkPAN_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkPAN_H.Image = My.Resources.Resources.pannelli_
        Me.chkPAN_H.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPAN_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPAN_H.Location = New System.Drawing.Point(96, 5)
        Me.chkPAN_H.Name = "chkPAN_H"
        Me.chkPAN_H.Size = New System.Drawing.Size(74, 67)
        Me.chkPAN_H.TabIndex = 0
        Me.chkPAN_H.Text = "Pannelli radianti"
        Me.chkPAN_H.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkPAN_H.UseVisualStyleBackColor = True
        '
        'chkFAN_H
        '
        Me.chkFAN_H.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFAN_H.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFAN_H.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkFAN_H.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkFAN_H.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkFAN_H.Image = My.Resources.Resources.fancoil_
        Me.chkFAN_H.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkFAN_H.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFAN_H.Location = New System.Drawing.Point(187, 5)
        Me.chkFAN_H.Name = "chkFAN_H"
        Me.chkFAN_H.Size = New System.Drawing.Size(74, 67)
        Me.chkFAN_H.TabIndex = 0
        Me.chkFAN_H.Text = "Fan coil"
        Me.chkFAN_H.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkFAN_H.UseVisualStyleBackColor = True
        '
        'chkUtilizzaXRaff1
        '
        Me.chkUtilizzaXRaff1.AutoSize = True
        '
        '
        '
        Me.chkUtilizzaXRaff1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtilizzaXRaff1.FocusCuesEnabled = False
        Me.chkUtilizzaXRaff1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkUtilizzaXRaff1.Location = New System.Drawing.Point(46, 404)
        Me.chkUtilizzaXRaff1.Name = "chkUtilizzaXRaff1"
        Me.chkUtilizzaXRaff1.Size = New System.Drawing.Size(332, 20)
        Me.chkUtilizzaXRaff1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkUtilizzaXRaff1.TabIndex = 8
        Me.chkUtilizzaXRaff1.Text = "Questo impianto è usato anche per il raffrescamento"
        Me.ToolTip1.SetToolTip(Me.chkUtilizzaXRaff1, "Il terminale selezionato è utilizza anche per raffrescamento")
        '
        'btnSelGenIdro
        '
        Me.btnSelGenIdro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSelGenIdro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelGenIdro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSelGenIdro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelGenIdro.Location = New System.Drawing.Point(424, 230)
        Me.btnSelGenIdro.Name = "btnSelGenIdro"
        Me.btnSelGenIdro.Size = New System.Drawing.Size(31, 25)
        Me.btnSelGenIdro.TabIndex = 4
        Me.btnSelGenIdro.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSelGenIdro, "Seleziona generatore da archivio")
        Me.btnSelGenIdro.UseVisualStyleBackColor = True
        '
        'cmbRisc_Idronico
        '
        Me.cmbRisc_Idronico.DisplayMember = "Text"
        Me.cmbRisc_Idronico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Idronico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Idronico.DropDownWidth = 400
        Me.cmbRisc_Idronico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbRisc_Idronico.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Idronico.FormattingEnabled = True
        Me.cmbRisc_Idronico.ItemHeight = 19
        Me.cmbRisc_Idronico.Location = New System.Drawing.Point(46, 230)
        Me.cmbRisc_Idronico.Name = "cmbRisc_Idronico"
        Me.cmbRisc_Idronico.Size = New System.Drawing.Size(372, 25)
        Me.cmbRisc_Idronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbRisc_Idronico.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Idronico, "Elenco generatori preferiti di archivio")
        Me.cmbRisc_Idronico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRisc_Idronico.WatermarkText = "Seleziona un generatore..."
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(358, 245)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(31, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Button2, "Seleziona generatore da archivio")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmbRisc_Aria
        '
        Me.cmbRisc_Aria.DisplayMember = "Text"
        Me.cmbRisc_Aria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRisc_Aria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRisc_Aria.DropDownWidth = 400
        Me.cmbRisc_Aria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbRisc_Aria.ForeColor = System.Drawing.Color.Black
        Me.cmbRisc_Aria.FormattingEnabled = True
        Me.cmbRisc_Aria.ItemHeight = 19
        Me.cmbRisc_Aria.Location = New System.Drawing.Point(40, 245)
        Me.cmbRisc_Aria.Name = "cmbRisc_Aria"
        Me.cmbRisc_Aria.Size = New System.Drawing.Size(312, 25)
        Me.cmbRisc_Aria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbRisc_Aria.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbRisc_Aria, "Elenco generatori preferiti di archivio")
        '
        'txtTargaIdronico
        '
        Me.txtTargaIdronico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTargaIdronico.Border.Class = "TextBoxBorder"
        Me.txtTargaIdronico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaIdronico.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaIdronico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTargaIdronico.ForeColor = System.Drawing.Color.Black
        Me.txtTargaIdronico.Location = New System.Drawing.Point(46, 333)
        Me.txtTargaIdronico.Name = "txtTargaIdronico"
        Me.txtTargaIdronico.PreventEnterBeep = True
        Me.txtTargaIdronico.Size = New System.Drawing.Size(177, 25)
        Me.txtTargaIdronico.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtTargaIdronico, "Targa impianto o N° libretto")
        Me.txtTargaIdronico.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaIdronico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtTargaIdronico.WatermarkText = "Targa impianto o N° libretto"
        '
        'cmbDistribuzioneIdro
        '
        Me.cmbDistribuzioneIdro.DisplayMember = "Text"
        Me.cmbDistribuzioneIdro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistribuzioneIdro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistribuzioneIdro.DropDownWidth = 400
        Me.cmbDistribuzioneIdro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDistribuzioneIdro.ForeColor = System.Drawing.Color.Black
        Me.cmbDistribuzioneIdro.FormattingEnabled = True
        Me.cmbDistribuzioneIdro.ItemHeight = 19
        Me.cmbDistribuzioneIdro.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbDistribuzioneIdro.Location = New System.Drawing.Point(46, 161)
        Me.cmbDistribuzioneIdro.Name = "cmbDistribuzioneIdro"
        Me.cmbDistribuzioneIdro.Size = New System.Drawing.Size(372, 25)
        Me.cmbDistribuzioneIdro.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbDistribuzioneIdro.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbDistribuzioneIdro, "Seleziona il tipo di calcolo")
        Me.cmbDistribuzioneIdro.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbDistribuzioneIdro.WatermarkText = "Seleziona il tipo di calcolo del sistema di distribuzione"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Tabellare"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Analitico"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Misto"
        '
        'cmbDistribuzioneAria
        '
        Me.cmbDistribuzioneAria.DisplayMember = "Text"
        Me.cmbDistribuzioneAria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistribuzioneAria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistribuzioneAria.DropDownWidth = 400
        Me.cmbDistribuzioneAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDistribuzioneAria.ForeColor = System.Drawing.Color.Black
        Me.cmbDistribuzioneAria.FormattingEnabled = True
        Me.cmbDistribuzioneAria.ItemHeight = 19
        Me.cmbDistribuzioneAria.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5})
        Me.cmbDistribuzioneAria.Location = New System.Drawing.Point(43, 164)
        Me.cmbDistribuzioneAria.Name = "cmbDistribuzioneAria"
        Me.cmbDistribuzioneAria.Size = New System.Drawing.Size(346, 25)
        Me.cmbDistribuzioneAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbDistribuzioneAria.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDistribuzioneAria, "Seleziona il tipo di calcolo")
        Me.cmbDistribuzioneAria.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbDistribuzioneAria.WatermarkText = "Seleziona il tipo di calcolo del sistema di distribuzione"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Tabellare"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Analitico"
        '
        'chkH_Indipendenti
        '
        Me.chkH_Indipendenti.AutoSize = True
        '
        '
        '
        Me.chkH_Indipendenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_Indipendenti.FocusCuesEnabled = False
        Me.chkH_Indipendenti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkH_Indipendenti.Location = New System.Drawing.Point(23, 48)
        Me.chkH_Indipendenti.Name = "chkH_Indipendenti"
        Me.chkH_Indipendenti.Size = New System.Drawing.Size(309, 20)
        Me.chkH_Indipendenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkH_Indipendenti.TabIndex = 679
        Me.chkH_Indipendenti.Text = "Impianti indipendenti per ogni unità immobiliare"
        Me.ToolTip1.SetToolTip(Me.chkH_Indipendenti, "Seleziona se vuoi avere impianti indipendenti")
        '
        'txtAnnoManutenzioneAria
        '
        Me.txtAnnoManutenzioneAria.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoManutenzioneAria.Border.Class = "TextBoxBorder"
        Me.txtAnnoManutenzioneAria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoManutenzioneAria.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoManutenzioneAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoManutenzioneAria.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoManutenzioneAria.Location = New System.Drawing.Point(40, 353)
        Me.txtAnnoManutenzioneAria.Name = "txtAnnoManutenzioneAria"
        Me.txtAnnoManutenzioneAria.PreventEnterBeep = True
        Me.txtAnnoManutenzioneAria.Size = New System.Drawing.Size(158, 25)
        Me.txtAnnoManutenzioneAria.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtAnnoManutenzioneAria, "Anno di ultima manutenzione del generatore")
        Me.txtAnnoManutenzioneAria.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoManutenzioneAria.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoManutenzioneAria.WatermarkText = "Anno manutenzione"
        '
        'txtAnnoInstallazioneAria
        '
        Me.txtAnnoInstallazioneAria.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoInstallazioneAria.Border.Class = "TextBoxBorder"
        Me.txtAnnoInstallazioneAria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoInstallazioneAria.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoInstallazioneAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoInstallazioneAria.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoInstallazioneAria.Location = New System.Drawing.Point(40, 318)
        Me.txtAnnoInstallazioneAria.Name = "txtAnnoInstallazioneAria"
        Me.txtAnnoInstallazioneAria.PreventEnterBeep = True
        Me.txtAnnoInstallazioneAria.Size = New System.Drawing.Size(158, 25)
        Me.txtAnnoInstallazioneAria.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtAnnoInstallazioneAria, "Anno di installazione del generatore")
        Me.txtAnnoInstallazioneAria.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoInstallazioneAria.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoInstallazioneAria.WatermarkText = "Anno installazione"
        '
        'txtTargaAria
        '
        Me.txtTargaAria.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTargaAria.Border.Class = "TextBoxBorder"
        Me.txtTargaAria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaAria.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaAria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTargaAria.ForeColor = System.Drawing.Color.Black
        Me.txtTargaAria.Location = New System.Drawing.Point(40, 283)
        Me.txtTargaAria.Name = "txtTargaAria"
        Me.txtTargaAria.PreventEnterBeep = True
        Me.txtTargaAria.Size = New System.Drawing.Size(312, 25)
        Me.txtTargaAria.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTargaAria, "Targa dell'impianto o numero di libretto")
        Me.txtTargaAria.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaAria.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtTargaAria.WatermarkText = "Targa impianto o N° libretto"
        '
        'txtAnnoH
        '
        Me.txtAnnoH.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoH.Border.Class = "TextBoxBorder"
        Me.txtAnnoH.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoH.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoH.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoH.Location = New System.Drawing.Point(46, 265)
        Me.txtAnnoH.Name = "txtAnnoH"
        Me.txtAnnoH.PreventEnterBeep = True
        Me.txtAnnoH.Size = New System.Drawing.Size(152, 25)
        Me.txtAnnoH.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtAnnoH, "Anno di installazione del generatore")
        Me.txtAnnoH.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoH.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoH.WatermarkText = "Anno installazione"
        '
        'txtAnnoManutenzione
        '
        Me.txtAnnoManutenzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoManutenzione.Border.Class = "TextBoxBorder"
        Me.txtAnnoManutenzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoManutenzione.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoManutenzione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoManutenzione.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoManutenzione.Location = New System.Drawing.Point(241, 333)
        Me.txtAnnoManutenzione.Name = "txtAnnoManutenzione"
        Me.txtAnnoManutenzione.PreventEnterBeep = True
        Me.txtAnnoManutenzione.Size = New System.Drawing.Size(194, 25)
        Me.txtAnnoManutenzione.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtAnnoManutenzione, "Anno di ultima manutenzione del generatore")
        Me.txtAnnoManutenzione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoManutenzione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoManutenzione.WatermarkText = "Anno ultima manutenzione"
        '
        'txtMillesimi
        '
        Me.txtMillesimi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtMillesimi.Border.Class = "TextBoxBorder"
        Me.txtMillesimi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMillesimi.DisabledBackColor = System.Drawing.Color.White
        Me.txtMillesimi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtMillesimi.ForeColor = System.Drawing.Color.Black
        Me.txtMillesimi.Location = New System.Drawing.Point(197, 38)
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.PreventEnterBeep = True
        Me.txtMillesimi.Size = New System.Drawing.Size(162, 25)
        Me.txtMillesimi.TabIndex = 674
        Me.ToolTip1.SetToolTip(Me.txtMillesimi, "Millesimi di ripartizione")
        Me.txtMillesimi.Visible = False
        Me.txtMillesimi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtMillesimi.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtMillesimi.WatermarkText = "Millesimi di riscaldamento"
        '
        'txtAnnoManutenzioneDiretto
        '
        Me.txtAnnoManutenzioneDiretto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoManutenzioneDiretto.Border.Class = "TextBoxBorder"
        Me.txtAnnoManutenzioneDiretto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoManutenzioneDiretto.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoManutenzioneDiretto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoManutenzioneDiretto.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoManutenzioneDiretto.Location = New System.Drawing.Point(41, 279)
        Me.txtAnnoManutenzioneDiretto.Name = "txtAnnoManutenzioneDiretto"
        Me.txtAnnoManutenzioneDiretto.PreventEnterBeep = True
        Me.txtAnnoManutenzioneDiretto.Size = New System.Drawing.Size(182, 25)
        Me.txtAnnoManutenzioneDiretto.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtAnnoManutenzioneDiretto, "Anno di ultima manutenzione del generatore")
        Me.txtAnnoManutenzioneDiretto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoManutenzioneDiretto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoManutenzioneDiretto.WatermarkText = "Anno manutenzione"
        '
        'txtAnnoDiretto
        '
        Me.txtAnnoDiretto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoDiretto.Border.Class = "TextBoxBorder"
        Me.txtAnnoDiretto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoDiretto.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoDiretto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoDiretto.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoDiretto.Location = New System.Drawing.Point(41, 244)
        Me.txtAnnoDiretto.Name = "txtAnnoDiretto"
        Me.txtAnnoDiretto.PreventEnterBeep = True
        Me.txtAnnoDiretto.Size = New System.Drawing.Size(182, 25)
        Me.txtAnnoDiretto.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtAnnoDiretto, "Anno di installazione del generatore")
        Me.txtAnnoDiretto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoDiretto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoDiretto.WatermarkText = "Anno installazione"
        '
        'txtTargaDiretto
        '
        Me.txtTargaDiretto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTargaDiretto.Border.Class = "TextBoxBorder"
        Me.txtTargaDiretto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaDiretto.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaDiretto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTargaDiretto.ForeColor = System.Drawing.Color.Black
        Me.txtTargaDiretto.Location = New System.Drawing.Point(41, 207)
        Me.txtTargaDiretto.Name = "txtTargaDiretto"
        Me.txtTargaDiretto.PreventEnterBeep = True
        Me.txtTargaDiretto.Size = New System.Drawing.Size(289, 25)
        Me.txtTargaDiretto.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtTargaDiretto, "Targa dell'impianto o numero di libretto")
        Me.txtTargaDiretto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaDiretto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtTargaDiretto.WatermarkText = "Targa impianto o N° libretto"
        '
        'PanelAriaCanalizzata
        '
        Me.PanelAriaCanalizzata.AutoSize = True
        Me.PanelAriaCanalizzata.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelAriaCanalizzata.Controls.Add(Me.chkARIA_H)
        Me.PanelAriaCanalizzata.Enabled = False
        Me.PanelAriaCanalizzata.Location = New System.Drawing.Point(24, 41)
        Me.PanelAriaCanalizzata.Name = "PanelAriaCanalizzata"
        Me.PanelAriaCanalizzata.Size = New System.Drawing.Size(280, 76)
        Me.PanelAriaCanalizzata.TabIndex = 38
        '
        'PanelDiretto
        '
        Me.PanelDiretto.AutoSize = True
        Me.PanelDiretto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDiretto.Controls.Add(Me.chkCAM_H)
        Me.PanelDiretto.Controls.Add(Me.chkSPLIT_H)
        Me.PanelDiretto.Enabled = False
        Me.PanelDiretto.Location = New System.Drawing.Point(25, 46)
        Me.PanelDiretto.Name = "PanelDiretto"
        Me.PanelDiretto.Size = New System.Drawing.Size(166, 75)
        Me.PanelDiretto.TabIndex = 0
        '
        'PanelHAria
        '
        Me.PanelHAria.AutoScroll = True
        Me.PanelHAria.AutoSize = True
        Me.PanelHAria.Controls.Add(Me.txtAnnoManutenzioneAria)
        Me.PanelHAria.Controls.Add(Me.txtAnnoInstallazioneAria)
        Me.PanelHAria.Controls.Add(Me.cmbDistribuzioneAria)
        Me.PanelHAria.Controls.Add(Me.Label13)
        Me.PanelHAria.Controls.Add(Me.txtTargaAria)
        Me.PanelHAria.Controls.Add(Me.Label14)
        Me.PanelHAria.Controls.Add(Me.Label15)
        Me.PanelHAria.Controls.Add(Me.Button2)
        Me.PanelHAria.Controls.Add(Me.cmbRisc_Aria)
        Me.PanelHAria.Controls.Add(Me.chkAria)
        Me.PanelHAria.Controls.Add(Me.PanelAriaCanalizzata)
        Me.PanelHAria.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHAria.Location = New System.Drawing.Point(0, 802)
        Me.PanelHAria.Name = "PanelHAria"
        Me.PanelHAria.Size = New System.Drawing.Size(496, 381)
        Me.PanelHAria.TabIndex = 655
        Me.PanelHAria.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(24, 137)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(237, 19)
        Me.Label13.TabIndex = 685
        Me.Label13.Text = "2. Calcolo del sistema di distribuzione"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(24, 210)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(216, 19)
        Me.Label14.TabIndex = 682
        Me.Label14.Text = "3. Seleziona il generatore di calore"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(24, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 19)
        Me.Label15.TabIndex = 683
        Me.Label15.Text = "1. Seleziona il terminale"
        '
        'PanelHIdronico
        '
        Me.PanelHIdronico.AutoSize = True
        Me.PanelHIdronico.Controls.Add(Me.cmbDistribuzioneIdro)
        Me.PanelHIdronico.Controls.Add(Me.txtAnnoH)
        Me.PanelHIdronico.Controls.Add(Me.txtAnnoManutenzione)
        Me.PanelHIdronico.Controls.Add(Me.txtTargaIdronico)
        Me.PanelHIdronico.Controls.Add(Me.chkUtilizzaXRaff1)
        Me.PanelHIdronico.Controls.Add(Me.Label8)
        Me.PanelHIdronico.Controls.Add(Me.Label3)
        Me.PanelHIdronico.Controls.Add(Me.Label7)
        Me.PanelHIdronico.Controls.Add(Me.Label2)
        Me.PanelHIdronico.Controls.Add(Me.Label1)
        Me.PanelHIdronico.Controls.Add(Me.btnSelGenIdro)
        Me.PanelHIdronico.Controls.Add(Me.chkIdronico)
        Me.PanelHIdronico.Controls.Add(Me.PanelIdronico)
        Me.PanelHIdronico.Controls.Add(Me.cmbRisc_Idronico)
        Me.PanelHIdronico.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHIdronico.Location = New System.Drawing.Point(0, 0)
        Me.PanelHIdronico.Name = "PanelHIdronico"
        Me.PanelHIdronico.Size = New System.Drawing.Size(496, 427)
        Me.PanelHIdronico.TabIndex = 677
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 374)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 19)
        Me.Label8.TabIndex = 672
        Me.Label8.Text = "5. Raffrescamento"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 306)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(214, 19)
        Me.Label3.TabIndex = 672
        Me.Label3.Text = "4. Dati catastali (solo certificatore)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(24, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(237, 19)
        Me.Label7.TabIndex = 672
        Me.Label7.Text = "2. Calcolo del sistema di distribuzione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(24, 202)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 19)
        Me.Label2.TabIndex = 672
        Me.Label2.Text = "3. Seleziona il generatore collegato ai terminali"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(410, 19)
        Me.Label1.TabIndex = 672
        Me.Label1.Text = "1. Seleziona il terminale (puoi selezionare fino a due tipi terminale)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(24, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(177, 19)
        Me.Label5.TabIndex = 672
        Me.Label5.Text = "6. Ripartizione dell'impianto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(365, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 19)
        Me.Label6.TabIndex = 672
        Me.Label6.Text = "‰"
        Me.Label6.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(19, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(290, 19)
        Me.Label4.TabIndex = 672
        Me.Label4.Text = "Seleziona le zone a cui vuoi collegare il circuito"
        Me.Label4.Visible = False
        '
        'PanelHDiretto
        '
        Me.PanelHDiretto.AutoSize = True
        Me.PanelHDiretto.Controls.Add(Me.txtAnnoManutenzioneDiretto)
        Me.PanelHDiretto.Controls.Add(Me.txtAnnoDiretto)
        Me.PanelHDiretto.Controls.Add(Me.txtTargaDiretto)
        Me.PanelHDiretto.Controls.Add(Me.chkUtilizzaXRaff2)
        Me.PanelHDiretto.Controls.Add(Me.Label10)
        Me.PanelHDiretto.Controls.Add(Me.Label11)
        Me.PanelHDiretto.Controls.Add(Me.Label12)
        Me.PanelHDiretto.Controls.Add(Me.cmbRisc_Diretto)
        Me.PanelHDiretto.Controls.Add(Me.btnSelGenDir)
        Me.PanelHDiretto.Controls.Add(Me.chkDiretto)
        Me.PanelHDiretto.Controls.Add(Me.PanelDiretto)
        Me.PanelHDiretto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHDiretto.Location = New System.Drawing.Point(0, 427)
        Me.PanelHDiretto.Name = "PanelHDiretto"
        Me.PanelHDiretto.Size = New System.Drawing.Size(496, 375)
        Me.PanelHDiretto.TabIndex = 0
        Me.PanelHDiretto.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(24, 324)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 19)
        Me.Label10.TabIndex = 676
        Me.Label10.Text = "3. Raffrescamento"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(24, 139)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(216, 19)
        Me.Label11.TabIndex = 677
        Me.Label11.Text = "2. Seleziona il generatore di calore"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(151, 19)
        Me.Label12.TabIndex = 678
        Me.Label12.Text = "1. Seleziona il terminale"
        '
        'PanelUI
        '
        Me.PanelUI.Controls.Add(Me.chkH_Indipendenti)
        Me.PanelUI.Controls.Add(Me.Label4)
        Me.PanelUI.Controls.Add(Me.CtrSI_ScegliUIIdro)
        Me.PanelUI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelUI.Location = New System.Drawing.Point(496, 28)
        Me.PanelUI.Name = "PanelUI"
        Me.PanelUI.Size = New System.Drawing.Size(601, 632)
        Me.PanelUI.TabIndex = 679
        '
        'CtrSI_ScegliUIIdro
        '
        Me.CtrSI_ScegliUIIdro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrSI_ScegliUIIdro.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrSI_ScegliUIIdro.Location = New System.Drawing.Point(23, 74)
        Me.CtrSI_ScegliUIIdro.Name = "CtrSI_ScegliUIIdro"
        Me.CtrSI_ScegliUIIdro.Size = New System.Drawing.Size(554, 531)
        Me.CtrSI_ScegliUIIdro.TabIndex = 43
        '
        'PanelCircuiti
        '
        Me.PanelCircuiti.Controls.Add(Me.PanelRipartizione)
        Me.PanelCircuiti.Controls.Add(Me.PanelHAria)
        Me.PanelCircuiti.Controls.Add(Me.PanelHDiretto)
        Me.PanelCircuiti.Controls.Add(Me.PanelHIdronico)
        Me.PanelCircuiti.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelCircuiti.Location = New System.Drawing.Point(0, 28)
        Me.PanelCircuiti.Name = "PanelCircuiti"
        Me.PanelCircuiti.Size = New System.Drawing.Size(496, 632)
        Me.PanelCircuiti.TabIndex = 680
        '
        'PanelRipartizione
        '
        Me.PanelRipartizione.AutoSize = True
        Me.PanelRipartizione.Controls.Add(Me.Label5)
        Me.PanelRipartizione.Controls.Add(Me.Label6)
        Me.PanelRipartizione.Controls.Add(Me.chkRipartisci)
        Me.PanelRipartizione.Controls.Add(Me.txtMillesimi)
        Me.PanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRipartizione.Location = New System.Drawing.Point(0, 1183)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        Me.PanelRipartizione.Size = New System.Drawing.Size(496, 66)
        Me.PanelRipartizione.TabIndex = 681
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelTitolo.Size = New System.Drawing.Size(1097, 28)
        Me.PanelTitolo.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(19, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 19)
        Me.Label9.TabIndex = 673
        Me.Label9.Text = "Riscaldamento"
        '
        'ctrImpianto_Wizard_H_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelUI)
        Me.Controls.Add(Me.PanelCircuiti)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImpianto_Wizard_H_New"
        Me.Size = New System.Drawing.Size(1097, 660)
        Me.PanelIdronico.ResumeLayout(False)
        Me.PanelAriaCanalizzata.ResumeLayout(False)
        Me.PanelDiretto.ResumeLayout(False)
        Me.PanelHAria.ResumeLayout(False)
        Me.PanelHAria.PerformLayout()
        Me.PanelHIdronico.ResumeLayout(False)
        Me.PanelHIdronico.PerformLayout()
        Me.PanelHDiretto.ResumeLayout(False)
        Me.PanelHDiretto.PerformLayout()
        Me.PanelUI.ResumeLayout(False)
        Me.PanelUI.PerformLayout()
        Me.PanelCircuiti.ResumeLayout(False)
        Me.PanelCircuiti.PerformLayout()
        Me.PanelRipartizione.ResumeLayout(False)
        Me.PanelRipartizione.PerformLayout()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
