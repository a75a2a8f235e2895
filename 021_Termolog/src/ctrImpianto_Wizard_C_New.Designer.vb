<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImpianto_Wizard_C_New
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkARIA_C = New System.Windows.Forms.CheckBox()
        Me.PanelDiretto = New System.Windows.Forms.Panel()
        Me.chkSPLIT_C = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmbRaff_Diretto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPDCRev1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbRaff_Aria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRaff_Idronica = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkC_Indipendenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbDistribuzioneIdro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.txtTargaIdronico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbDistribuzioneAria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.txtTargaDiretto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTargaCanalizzata = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoC = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAnnoManutenzione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelCAria = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelAriaCanalizzata = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PanelCIdronico = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIdronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PanelIdronico = New System.Windows.Forms.Panel()
        Me.chkPAN_C = New System.Windows.Forms.CheckBox()
        Me.chkFAN_C = New System.Windows.Forms.CheckBox()
        Me.lblPDCRev2 = New System.Windows.Forms.Label()
        Me.PanelCDiretto = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CtrSI_ScegliUI2 = New Termolog.ctrSI_ScegliUI()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMillesimi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelTerminali = New System.Windows.Forms.Panel()
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelDiretto.SuspendLayout
        Me.PanelCAria.SuspendLayout
        Me.PanelAriaCanalizzata.SuspendLayout
        Me.PanelCIdronico.SuspendLayout
        Me.PanelIdronico.SuspendLayout
        Me.PanelCDiretto.SuspendLayout
        Me.PanelUI.SuspendLayout
        Me.PanelTerminali.SuspendLayout
        Me.PanelRipartizione.SuspendLayout
        Me.PanelTitolo.SuspendLayout
        Me.SuspendLayout
        'chkARIA_C
        Me.chkARIA_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkARIA_C.AutoSize = true
        Me.chkARIA_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkARIA_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkARIA_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkARIA_C.Image = My.Resources.Resources.aria_
        Me.chkARIA_C.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkARIA_C.Location = New System.Drawing.Point(5, 5)
        Me.chkARIA_C.Name = "chkARIA_C"
        Me.chkARIA_C.Size = New System.Drawing.Size(55, 55)
        Me.chkARIA_C.TabIndex = 29
        Me.chkARIA_C.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkARIA_C.UseVisualStyleBackColor = true
        'PanelDiretto
        Me.PanelDiretto.AutoSize = true
        Me.PanelDiretto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDiretto.Controls.Add(Me.chkSPLIT_C)
        Me.PanelDiretto.Location = New System.Drawing.Point(20, 45)
        Me.PanelDiretto.Name = "PanelDiretto"
        Me.PanelDiretto.Size = New System.Drawing.Size(62, 69)
        Me.PanelDiretto.TabIndex = 0
        'chkSPLIT_C
        Me.chkSPLIT_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSPLIT_C.AutoSize = true
        Me.chkSPLIT_C.Checked = true
        Me.chkSPLIT_C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSPLIT_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkSPLIT_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkSPLIT_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSPLIT_C.Image = My.Resources.Resources.split
        Me.chkSPLIT_C.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSPLIT_C.Location = New System.Drawing.Point(5, 5)
        Me.chkSPLIT_C.Name = "chkSPLIT_C"
        Me.chkSPLIT_C.Size = New System.Drawing.Size(54, 61)
        Me.chkSPLIT_C.TabIndex = 32
        Me.chkSPLIT_C.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkSPLIT_C.UseVisualStyleBackColor = true
        'Button2
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(386, 229)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(31, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = true
        'cmbRaff_Diretto
        Me.cmbRaff_Diretto.DisplayMember = "Text"
        Me.cmbRaff_Diretto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Diretto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Diretto.DropDownWidth = 400
        Me.cmbRaff_Diretto.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbRaff_Diretto.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Diretto.FormattingEnabled = true
        Me.cmbRaff_Diretto.ItemHeight = 19
        Me.cmbRaff_Diretto.Location = New System.Drawing.Point(45, 229)
        Me.cmbRaff_Diretto.Name = "cmbRaff_Diretto"
        Me.cmbRaff_Diretto.Size = New System.Drawing.Size(335, 25)
        Me.cmbRaff_Diretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRaff_Diretto.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Diretto, "Elenco generatori preferiti di archivio")
        'lblPDCRev1
        Me.lblPDCRev1.AutoSize = true
        Me.lblPDCRev1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblPDCRev1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPDCRev1.Location = New System.Drawing.Point(125, 92)
        Me.lblPDCRev1.Name = "lblPDCRev1"
        Me.lblPDCRev1.Size = New System.Drawing.Size(221, 19)
        Me.lblPDCRev1.TabIndex = 677
        Me.lblPDCRev1.Text = "Utilizzato anche per Riscaldamento"
        'cmbRaff_Aria
        Me.cmbRaff_Aria.DisplayMember = "Text"
        Me.cmbRaff_Aria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Aria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Aria.DropDownWidth = 400
        Me.cmbRaff_Aria.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbRaff_Aria.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Aria.FormattingEnabled = true
        Me.cmbRaff_Aria.ItemHeight = 19
        Me.cmbRaff_Aria.Location = New System.Drawing.Point(45, 160)
        Me.cmbRaff_Aria.Name = "cmbRaff_Aria"
        Me.cmbRaff_Aria.Size = New System.Drawing.Size(290, 25)
        Me.cmbRaff_Aria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRaff_Aria.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Aria, "Elenco generatori preferiti di archivio")
        'cmbRaff_Idronica
        Me.cmbRaff_Idronica.DisplayMember = "Text"
        Me.cmbRaff_Idronica.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaff_Idronica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaff_Idronica.DropDownWidth = 400
        Me.cmbRaff_Idronica.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbRaff_Idronica.ForeColor = System.Drawing.Color.Black
        Me.cmbRaff_Idronica.FormattingEnabled = true
        Me.cmbRaff_Idronica.ItemHeight = 19
        Me.cmbRaff_Idronica.Location = New System.Drawing.Point(43, 229)
        Me.cmbRaff_Idronica.Name = "cmbRaff_Idronica"
        Me.cmbRaff_Idronica.Size = New System.Drawing.Size(290, 25)
        Me.cmbRaff_Idronica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRaff_Idronica.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbRaff_Idronica, "Elenco generatori preferiti di archivio")
        'chkC_Indipendenti
        Me.chkC_Indipendenti.AutoSize = true
        Me.chkC_Indipendenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_Indipendenti.FocusCuesEnabled = false
        Me.chkC_Indipendenti.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkC_Indipendenti.Location = New System.Drawing.Point(23, 48)
        Me.chkC_Indipendenti.Name = "chkC_Indipendenti"
        Me.chkC_Indipendenti.Size = New System.Drawing.Size(309, 20)
        Me.chkC_Indipendenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkC_Indipendenti.TabIndex = 679
        Me.chkC_Indipendenti.Text = "Impianti indipendenti per ogni unità immobiliare"
        Me.ToolTip1.SetToolTip(Me.chkC_Indipendenti, "Seleziona se vuoi avere impianti indipendenti")
        'cmbDistribuzioneIdro
        Me.cmbDistribuzioneIdro.DisplayMember = "Text"
        Me.cmbDistribuzioneIdro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistribuzioneIdro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistribuzioneIdro.DropDownWidth = 400
        Me.cmbDistribuzioneIdro.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbDistribuzioneIdro.ForeColor = System.Drawing.Color.Black
        Me.cmbDistribuzioneIdro.FormattingEnabled = true
        Me.cmbDistribuzioneIdro.ItemHeight = 19
        Me.cmbDistribuzioneIdro.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbDistribuzioneIdro.Location = New System.Drawing.Point(45, 160)
        Me.cmbDistribuzioneIdro.Name = "cmbDistribuzioneIdro"
        Me.cmbDistribuzioneIdro.Size = New System.Drawing.Size(372, 25)
        Me.cmbDistribuzioneIdro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDistribuzioneIdro.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDistribuzioneIdro, "Seleziona il tipo di calcolo")
        Me.cmbDistribuzioneIdro.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.cmbDistribuzioneIdro.WatermarkText = "Seleziona il tipo di calcolo del sistema di distribuzione"
        'ComboItem1
        Me.ComboItem1.Text = "Tabellare"
        'ComboItem2
        Me.ComboItem2.Text = "Analitico"
        'ComboItem3
        Me.ComboItem3.Text = "Misto"
        'txtTargaIdronico
        Me.txtTargaIdronico.BackColor = System.Drawing.Color.White
        Me.txtTargaIdronico.Border.Class = "TextBoxBorder"
        Me.txtTargaIdronico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaIdronico.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaIdronico.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtTargaIdronico.ForeColor = System.Drawing.Color.Black
        Me.txtTargaIdronico.Location = New System.Drawing.Point(45, 341)
        Me.txtTargaIdronico.Name = "txtTargaIdronico"
        Me.txtTargaIdronico.PreventEnterBeep = true
        Me.txtTargaIdronico.Size = New System.Drawing.Size(177, 25)
        Me.txtTargaIdronico.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtTargaIdronico, "Targa impianto o N° libretto")
        Me.txtTargaIdronico.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaIdronico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtTargaIdronico.WatermarkText = "Targa impianto o N° libretto"
        'cmbDistribuzioneAria
        Me.cmbDistribuzioneAria.DisplayMember = "Text"
        Me.cmbDistribuzioneAria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistribuzioneAria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistribuzioneAria.DropDownWidth = 400
        Me.cmbDistribuzioneAria.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.cmbDistribuzioneAria.ForeColor = System.Drawing.Color.Black
        Me.cmbDistribuzioneAria.FormattingEnabled = true
        Me.cmbDistribuzioneAria.ItemHeight = 19
        Me.cmbDistribuzioneAria.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5})
        Me.cmbDistribuzioneAria.Location = New System.Drawing.Point(45, 160)
        Me.cmbDistribuzioneAria.Name = "cmbDistribuzioneAria"
        Me.cmbDistribuzioneAria.Size = New System.Drawing.Size(372, 25)
        Me.cmbDistribuzioneAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDistribuzioneAria.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDistribuzioneAria, "Seleziona il tipo di calcolo")
        Me.cmbDistribuzioneAria.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.cmbDistribuzioneAria.WatermarkText = "Seleziona il tipo di calcolo del sistema di distribuzione"
        'ComboItem4
        Me.ComboItem4.Text = "Tabellare"
        'ComboItem5
        Me.ComboItem5.Text = "Analitico"
        'txtTargaDiretto
        Me.txtTargaDiretto.BackColor = System.Drawing.Color.White
        Me.txtTargaDiretto.Border.Class = "TextBoxBorder"
        Me.txtTargaDiretto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaDiretto.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaDiretto.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtTargaDiretto.ForeColor = System.Drawing.Color.Black
        Me.txtTargaDiretto.Location = New System.Drawing.Point(45, 311)
        Me.txtTargaDiretto.Name = "txtTargaDiretto"
        Me.txtTargaDiretto.PreventEnterBeep = true
        Me.txtTargaDiretto.Size = New System.Drawing.Size(177, 25)
        Me.txtTargaDiretto.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTargaDiretto, "Targa impianto o N° libretto")
        Me.txtTargaDiretto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaDiretto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtTargaDiretto.WatermarkText = "Targa impianto o N° libretto"
        'txtTargaCanalizzata
        Me.txtTargaCanalizzata.BackColor = System.Drawing.Color.White
        Me.txtTargaCanalizzata.Border.Class = "TextBoxBorder"
        Me.txtTargaCanalizzata.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaCanalizzata.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaCanalizzata.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtTargaCanalizzata.ForeColor = System.Drawing.Color.Black
        Me.txtTargaCanalizzata.Location = New System.Drawing.Point(45, 229)
        Me.txtTargaCanalizzata.Name = "txtTargaCanalizzata"
        Me.txtTargaCanalizzata.PreventEnterBeep = true
        Me.txtTargaCanalizzata.Size = New System.Drawing.Size(177, 25)
        Me.txtTargaCanalizzata.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtTargaCanalizzata, "Targa impianto o N° libretto")
        Me.txtTargaCanalizzata.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaCanalizzata.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtTargaCanalizzata.WatermarkText = "Targa impianto o N° libretto"
        'txtAnnoC
        Me.txtAnnoC.BackColor = System.Drawing.Color.White
        Me.txtAnnoC.Border.Class = "TextBoxBorder"
        Me.txtAnnoC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoC.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoC.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtAnnoC.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoC.Location = New System.Drawing.Point(43, 265)
        Me.txtAnnoC.Name = "txtAnnoC"
        Me.txtAnnoC.PreventEnterBeep = true
        Me.txtAnnoC.Size = New System.Drawing.Size(128, 25)
        Me.txtAnnoC.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtAnnoC, "Anno di installazione del generatore")
        Me.txtAnnoC.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoC.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoC.WatermarkText = "Anno installazione"
        'txtAnnoManutenzione
        Me.txtAnnoManutenzione.BackColor = System.Drawing.Color.White
        Me.txtAnnoManutenzione.Border.Class = "TextBoxBorder"
        Me.txtAnnoManutenzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoManutenzione.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoManutenzione.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtAnnoManutenzione.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoManutenzione.Location = New System.Drawing.Point(243, 341)
        Me.txtAnnoManutenzione.Name = "txtAnnoManutenzione"
        Me.txtAnnoManutenzione.PreventEnterBeep = true
        Me.txtAnnoManutenzione.Size = New System.Drawing.Size(174, 25)
        Me.txtAnnoManutenzione.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtAnnoManutenzione, "Anno di ultima manutenzione del generatore")
        Me.txtAnnoManutenzione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoManutenzione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoManutenzione.WatermarkText = "Anno ultima manutenzione"
        'PanelCAria
        Me.PanelCAria.Controls.Add(Me.txtTargaCanalizzata)
        Me.PanelCAria.Controls.Add(Me.Button1)
        Me.PanelCAria.Controls.Add(Me.chkAria)
        Me.PanelCAria.Controls.Add(Me.PanelAriaCanalizzata)
        Me.PanelCAria.Controls.Add(Me.cmbRaff_Aria)
        Me.PanelCAria.Controls.Add(Me.Label9)
        Me.PanelCAria.Controls.Add(Me.Label17)
        Me.PanelCAria.Controls.Add(Me.Label18)
        Me.PanelCAria.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCAria.Location = New System.Drawing.Point(0, 0)
        Me.PanelCAria.Name = "PanelCAria"
        Me.PanelCAria.Size = New System.Drawing.Size(467, 273)
        Me.PanelCAria.TabIndex = 663
        Me.PanelCAria.Visible = false
        'Button1
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(339, 160)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(31, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = true
        'chkAria
        Me.chkAria.AutoSize = true
        Me.chkAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAria.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        Me.chkAria.ForeColor = System.Drawing.Color.Gray
        Me.chkAria.Location = New System.Drawing.Point(237, 3)
        Me.chkAria.Name = "chkAria"
        Me.chkAria.Size = New System.Drawing.Size(171, 20)
        Me.chkAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAria.TabIndex = 46
        Me.chkAria.Text = "Circuito aria canalizzata"
        Me.chkAria.Visible = false
        'PanelAriaCanalizzata
        Me.PanelAriaCanalizzata.AutoSize = true
        Me.PanelAriaCanalizzata.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelAriaCanalizzata.Controls.Add(Me.chkARIA_C)
        Me.PanelAriaCanalizzata.Enabled = false
        Me.PanelAriaCanalizzata.Location = New System.Drawing.Point(20, 45)
        Me.PanelAriaCanalizzata.Name = "PanelAriaCanalizzata"
        Me.PanelAriaCanalizzata.Size = New System.Drawing.Size(63, 63)
        Me.PanelAriaCanalizzata.TabIndex = 0
        'Label9
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(20, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(151, 19)
        Me.Label9.TabIndex = 684
        Me.Label9.Text = "1. Seleziona il terminale"
        'Label17
        Me.Label17.AutoSize = true
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(20, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(291, 19)
        Me.Label17.TabIndex = 683
        Me.Label17.Text = "3. Seleziona il generatore collegato ai terminali"
        'Label18
        Me.Label18.AutoSize = true
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(20, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(330, 19)
        Me.Label18.TabIndex = 681
        Me.Label18.Text = "4. Completa con il codice catastale (solo certificatore)"
        'PanelCIdronico
        Me.PanelCIdronico.AutoScroll = true
        Me.PanelCIdronico.Controls.Add(Me.txtAnnoC)
        Me.PanelCIdronico.Controls.Add(Me.txtAnnoManutenzione)
        Me.PanelCIdronico.Controls.Add(Me.txtTargaIdronico)
        Me.PanelCIdronico.Controls.Add(Me.cmbDistribuzioneIdro)
        Me.PanelCIdronico.Controls.Add(Me.Label3)
        Me.PanelCIdronico.Controls.Add(Me.Label7)
        Me.PanelCIdronico.Controls.Add(Me.Label2)
        Me.PanelCIdronico.Controls.Add(Me.Label1)
        Me.PanelCIdronico.Controls.Add(Me.chkIdronico)
        Me.PanelCIdronico.Controls.Add(Me.Button3)
        Me.PanelCIdronico.Controls.Add(Me.PanelIdronico)
        Me.PanelCIdronico.Controls.Add(Me.lblPDCRev2)
        Me.PanelCIdronico.Controls.Add(Me.cmbRaff_Idronica)
        Me.PanelCIdronico.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCIdronico.Enabled = false
        Me.PanelCIdronico.Location = New System.Drawing.Point(0, 624)
        Me.PanelCIdronico.Name = "PanelCIdronico"
        Me.PanelCIdronico.Size = New System.Drawing.Size(467, 386)
        Me.PanelCIdronico.TabIndex = 663
        Me.PanelCIdronico.Visible = false
        'Label3
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 306)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(330, 19)
        Me.Label3.TabIndex = 681
        Me.Label3.Text = "4. Completa con il codice catastale (solo certificatore)"
        'Label7
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(20, 133)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(237, 19)
        Me.Label7.TabIndex = 682
        Me.Label7.Text = "2. Calcolo del sistema di distribuzione"
        'Label2
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(20, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 19)
        Me.Label2.TabIndex = 683
        Me.Label2.Text = "3. Seleziona il generatore collegato ai terminali"
        'Label1
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 19)
        Me.Label1.TabIndex = 684
        Me.Label1.Text = "1. Seleziona il terminale"
        'chkIdronico
        Me.chkIdronico.AutoSize = true
        Me.chkIdronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdronico.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        Me.chkIdronico.ForeColor = System.Drawing.Color.Gray
        Me.chkIdronico.Location = New System.Drawing.Point(69, 3)
        Me.chkIdronico.Name = "chkIdronico"
        Me.chkIdronico.Size = New System.Drawing.Size(281, 20)
        Me.chkIdronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIdronico.TabIndex = 45
        Me.chkIdronico.Text = "Pannelli radianti, ventilconvettori o simili"
        Me.chkIdronico.Visible = false
        'Button3
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(339, 229)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(31, 25)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = true
        'PanelIdronico
        Me.PanelIdronico.AutoSize = true
        Me.PanelIdronico.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelIdronico.Controls.Add(Me.chkPAN_C)
        Me.PanelIdronico.Controls.Add(Me.chkFAN_C)
        Me.PanelIdronico.Enabled = false
        Me.PanelIdronico.Location = New System.Drawing.Point(20, 45)
        Me.PanelIdronico.Name = "PanelIdronico"
        Me.PanelIdronico.Size = New System.Drawing.Size(174, 75)
        Me.PanelIdronico.TabIndex = 0
        'chkPAN_C
        Me.chkPAN_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPAN_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkPAN_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkPAN_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkPAN_C.Image = My.Resources.Resources.pannelli_
        Me.chkPAN_C.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPAN_C.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPAN_C.Location = New System.Drawing.Point(5, 5)
        Me.chkPAN_C.Name = "chkPAN_C"
        Me.chkPAN_C.Size = New System.Drawing.Size(74, 67)
        Me.chkPAN_C.TabIndex = 28
        Me.chkPAN_C.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkPAN_C.UseVisualStyleBackColor = true
        'chkFAN_C
        Me.chkFAN_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFAN_C.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkFAN_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkFAN_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkFAN_C.Image = My.Resources.Resources.fancoil_
        Me.chkFAN_C.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkFAN_C.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFAN_C.Location = New System.Drawing.Point(97, 5)
        Me.chkFAN_C.Name = "chkFAN_C"
        Me.chkFAN_C.Size = New System.Drawing.Size(74, 67)
        Me.chkFAN_C.TabIndex = 26
        Me.chkFAN_C.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkFAN_C.UseVisualStyleBackColor = true
        'lblPDCRev2
        Me.lblPDCRev2.AutoSize = true
        Me.lblPDCRev2.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.lblPDCRev2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPDCRev2.Location = New System.Drawing.Point(196, 98)
        Me.lblPDCRev2.Name = "lblPDCRev2"
        Me.lblPDCRev2.Size = New System.Drawing.Size(221, 19)
        Me.lblPDCRev2.TabIndex = 678
        Me.lblPDCRev2.Text = "Utilizzato anche per Riscaldamento"
        'PanelCDiretto
        Me.PanelCDiretto.Controls.Add(Me.txtTargaDiretto)
        Me.PanelCDiretto.Controls.Add(Me.cmbDistribuzioneAria)
        Me.PanelCDiretto.Controls.Add(Me.Label11)
        Me.PanelCDiretto.Controls.Add(Me.Button2)
        Me.PanelCDiretto.Controls.Add(Me.cmbRaff_Diretto)
        Me.PanelCDiretto.Controls.Add(Me.lblPDCRev1)
        Me.PanelCDiretto.Controls.Add(Me.PanelDiretto)
        Me.PanelCDiretto.Controls.Add(Me.Label10)
        Me.PanelCDiretto.Controls.Add(Me.chkDiretto)
        Me.PanelCDiretto.Controls.Add(Me.Label13)
        Me.PanelCDiretto.Controls.Add(Me.Label12)
        Me.PanelCDiretto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCDiretto.Location = New System.Drawing.Point(0, 273)
        Me.PanelCDiretto.Name = "PanelCDiretto"
        Me.PanelCDiretto.Size = New System.Drawing.Size(467, 351)
        Me.PanelCDiretto.TabIndex = 0
        'Label11
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(20, 133)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(237, 19)
        Me.Label11.TabIndex = 686
        Me.Label11.Text = "2. Calcolo del sistema di distribuzione"
        'Label10
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(20, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 19)
        Me.Label10.TabIndex = 684
        Me.Label10.Text = "1. Seleziona il terminale"
        'chkDiretto
        Me.chkDiretto.AutoSize = true
        Me.chkDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiretto.Checked = true
        Me.chkDiretto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiretto.CheckValue = "Y"
        Me.chkDiretto.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        Me.chkDiretto.ForeColor = System.Drawing.Color.Gray
        Me.chkDiretto.Location = New System.Drawing.Point(279, 3)
        Me.chkDiretto.Name = "chkDiretto"
        Me.chkDiretto.Size = New System.Drawing.Size(100, 20)
        Me.chkDiretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkDiretto.TabIndex = 44
        Me.chkDiretto.Text = "Sistemi Split"
        Me.chkDiretto.Visible = false
        'Label13
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(20, 274)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(214, 19)
        Me.Label13.TabIndex = 681
        Me.Label13.Text = "4. Dati catastali (solo certificatore)"
        'Label12
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(291, 19)
        Me.Label12.TabIndex = 683
        Me.Label12.Text = "3. Seleziona il generatore collegato ai terminali"
        'chkRipartisci
        Me.chkRipartisci.AutoSize = true
        Me.chkRipartisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipartisci.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.chkRipartisci.Location = New System.Drawing.Point(45, 41)
        Me.chkRipartisci.Name = "chkRipartisci"
        Me.chkRipartisci.Size = New System.Drawing.Size(138, 20)
        Me.chkRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRipartisci.TabIndex = 672
        Me.chkRipartisci.Text = "Ripartisci l'impianto"
        'PanelUI
        Me.PanelUI.Controls.Add(Me.chkC_Indipendenti)
        Me.PanelUI.Controls.Add(Me.Label4)
        Me.PanelUI.Controls.Add(Me.CtrSI_ScegliUI2)
        Me.PanelUI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelUI.Location = New System.Drawing.Point(467, 28)
        Me.PanelUI.Name = "PanelUI"
        Me.PanelUI.Size = New System.Drawing.Size(855, 760)
        Me.PanelUI.TabIndex = 680
        'Label4
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(19, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(290, 19)
        Me.Label4.TabIndex = 672
        Me.Label4.Text = "Seleziona le zone a cui vuoi collegare il circuito"
        Me.Label4.Visible = false
        'CtrSI_ScegliUI2
        Me.CtrSI_ScegliUI2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CtrSI_ScegliUI2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrSI_ScegliUI2.Location = New System.Drawing.Point(23, 74)
        Me.CtrSI_ScegliUI2.Name = "CtrSI_ScegliUI2"
        Me.CtrSI_ScegliUI2.Size = New System.Drawing.Size(808, 659)
        Me.CtrSI_ScegliUI2.TabIndex = 43
        'Label6
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(22, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(177, 19)
        Me.Label6.TabIndex = 690
        Me.Label6.Text = "5. Ripartizione dell'impianto"
        'txtMillesimi
        Me.txtMillesimi.BackColor = System.Drawing.Color.White
        Me.txtMillesimi.Border.Class = "TextBoxBorder"
        Me.txtMillesimi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMillesimi.DisabledBackColor = System.Drawing.Color.White
        Me.txtMillesimi.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.txtMillesimi.ForeColor = System.Drawing.Color.Black
        Me.txtMillesimi.Location = New System.Drawing.Point(190, 39)
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.PreventEnterBeep = true
        Me.txtMillesimi.Size = New System.Drawing.Size(162, 25)
        Me.txtMillesimi.TabIndex = 692
        Me.txtMillesimi.Visible = false
        Me.txtMillesimi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtMillesimi.WatermarkFont = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Italic)
        Me.txtMillesimi.WatermarkText = "Millesimi di raffrescamento"
        'Label8
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(358, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 19)
        Me.Label8.TabIndex = 691
        Me.Label8.Text = "‰"
        Me.Label8.Visible = false
        'PanelTerminali
        Me.PanelTerminali.Controls.Add(Me.PanelRipartizione)
        Me.PanelTerminali.Controls.Add(Me.PanelCIdronico)
        Me.PanelTerminali.Controls.Add(Me.PanelCDiretto)
        Me.PanelTerminali.Controls.Add(Me.PanelCAria)
        Me.PanelTerminali.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelTerminali.Location = New System.Drawing.Point(0, 28)
        Me.PanelTerminali.Name = "PanelTerminali"
        Me.PanelTerminali.Size = New System.Drawing.Size(467, 760)
        Me.PanelTerminali.TabIndex = 681
        'PanelRipartizione
        Me.PanelRipartizione.AutoSize = true
        Me.PanelRipartizione.Controls.Add(Me.txtMillesimi)
        Me.PanelRipartizione.Controls.Add(Me.Label8)
        Me.PanelRipartizione.Controls.Add(Me.Label6)
        Me.PanelRipartizione.Controls.Add(Me.chkRipartisci)
        Me.PanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRipartizione.Location = New System.Drawing.Point(0, 1010)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        Me.PanelRipartizione.Size = New System.Drawing.Size(467, 67)
        Me.PanelRipartizione.TabIndex = 664
        'PanelTitolo
        Me.PanelTitolo.AutoSize = true
        Me.PanelTitolo.Controls.Add(Me.Label14)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelTitolo.Size = New System.Drawing.Size(1322, 28)
        Me.PanelTitolo.TabIndex = 682
        'Label14
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(19, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(114, 19)
        Me.Label14.TabIndex = 673
        Me.Label14.Text = "Raffrescamento"
        'ctrImpianto_Wizard_C_New
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelUI)
        Me.Controls.Add(Me.PanelTerminali)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImpianto_Wizard_C_New"
        Me.Size = New System.Drawing.Size(1322, 788)
        Me.PanelDiretto.ResumeLayout(false)
        Me.PanelDiretto.PerformLayout
        Me.PanelCAria.ResumeLayout(false)
        Me.PanelCAria.PerformLayout
        Me.PanelAriaCanalizzata.ResumeLayout(false)
        Me.PanelAriaCanalizzata.PerformLayout
        Me.PanelCIdronico.ResumeLayout(false)
        Me.PanelCIdronico.PerformLayout
        Me.PanelIdronico.ResumeLayout(false)
        Me.PanelCDiretto.ResumeLayout(false)
        Me.PanelCDiretto.PerformLayout
        Me.PanelUI.ResumeLayout(false)
        Me.PanelUI.PerformLayout
        Me.PanelTerminali.ResumeLayout(false)
        Me.PanelTerminali.PerformLayout
        Me.PanelRipartizione.ResumeLayout(false)
        Me.PanelRipartizione.PerformLayout
        Me.PanelTitolo.ResumeLayout(false)
        Me.PanelTitolo.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents chkARIA_C As System.Windows.Forms.CheckBox
    Friend WithEvents PanelDiretto As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkSPLIT_C As System.Windows.Forms.CheckBox
    Private WithEvents cmbRaff_Diretto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPDCRev1 As System.Windows.Forms.Label
    Friend WithEvents PanelCAria As System.Windows.Forms.Panel
    Friend WithEvents chkAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelAriaCanalizzata As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents cmbRaff_Aria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelCIdronico As System.Windows.Forms.Panel
    Friend WithEvents PanelCDiretto As System.Windows.Forms.Panel
    Friend WithEvents chkDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRipartisci As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdronico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelIdronico As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents chkPAN_C As System.Windows.Forms.CheckBox
    Private WithEvents cmbRaff_Idronica As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkFAN_C As System.Windows.Forms.CheckBox
    Friend WithEvents lblPDCRev2 As System.Windows.Forms.Label
    Friend WithEvents PanelUI As System.Windows.Forms.Panel
    Friend WithEvents chkC_Indipendenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CtrSI_ScegliUI2 As Termolog.ctrSI_ScegliUI
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoManutenzione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTargaIdronico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAnnoC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMillesimi As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTargaDiretto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTargaCanalizzata As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PanelTerminali As System.Windows.Forms.Panel
    Friend WithEvents PanelRipartizione As System.Windows.Forms.Panel
    Friend WithEvents cmbDistribuzioneIdro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDistribuzioneAria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label

End Class
