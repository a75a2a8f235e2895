<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImpianto_Wizard_W_New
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImpianto_Wizard_W_New))
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.cmbTipoDist = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMillesimi = New System.Windows.Forms.Label()
        Me.txtAnnoW = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTargaACS = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtVolume = New RensaTra.Controlli.LogicalTextBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSolareTermico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblUMPnW = New System.Windows.Forms.Label()
        Me.cmbACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtW_PBoiler = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoGenerazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPnW = New System.Windows.Forms.Label()
        Me.CtrSI_ScegliUIIdro = New ctrSI_ScegliUI()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkW_Indipendenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelCircuiti = New System.Windows.Forms.Panel()
        Me.PanelAvvertimento = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelACS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelCircuiti.SuspendLayout()
        Me.PanelAvvertimento.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelACS
        '
        Me.PanelACS.AutoSize = True
        Me.PanelACS.BackColor = System.Drawing.Color.White
        Me.PanelACS.Controls.Add(Me.cmbTipoDist)
        Me.PanelACS.Controls.Add(Me.Label13)
        Me.PanelACS.Controls.Add(Me.Label4)
        Me.PanelACS.Controls.Add(Me.lblMillesimi)
        Me.PanelACS.Controls.Add(Me.txtAnnoW)
        Me.PanelACS.Controls.Add(Me.txtTargaACS)
        Me.PanelACS.Controls.Add(Me.txtVolume)
        Me.PanelACS.Controls.Add(Me.lblVolume)
        Me.PanelACS.Controls.Add(Me.chkRipartisci)
        Me.PanelACS.Controls.Add(Me.chkSolareTermico)
        Me.PanelACS.Controls.Add(Me.Button2)
        Me.PanelACS.Controls.Add(Me.lblUMPnW)
        Me.PanelACS.Controls.Add(Me.cmbACS)
        Me.PanelACS.Controls.Add(Me.txtW_PBoiler)
        Me.PanelACS.Controls.Add(Me.Label2)
        Me.PanelACS.Controls.Add(Me.Label3)
        Me.PanelACS.Controls.Add(Me.cmbTipoGenerazione)
        Me.PanelACS.Controls.Add(Me.Label5)
        Me.PanelACS.Controls.Add(Me.Label1)
        Me.PanelACS.Controls.Add(Me.lblPnW)
        Me.PanelACS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelACS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelACS.Location = New System.Drawing.Point(0, 0)
        Me.PanelACS.Name = "PanelACS"
        Me.PanelACS.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelACS.Size = New System.Drawing.Size(445, 562)
        Me.PanelACS.TabIndex = 14
        '
        'cmbTipoDist
        '
        Me.cmbTipoDist.DisplayMember = "Text"
        Me.cmbTipoDist.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDist.DropDownWidth = 400
        Me.cmbTipoDist.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoDist.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDist.FormattingEnabled = True
        Me.cmbTipoDist.ItemHeight = 19
        Me.cmbTipoDist.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem1})
        Me.cmbTipoDist.Location = New System.Drawing.Point(43, 123)
        Me.cmbTipoDist.Name = "cmbTipoDist"
        Me.cmbTipoDist.Size = New System.Drawing.Size(380, 25)
        Me.cmbTipoDist.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoDist.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbTipoDist, "Seleziona il tipo di calcolo")
        Me.cmbTipoDist.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoDist.WatermarkText = "Seleziona il tipo di calcolo del sistema di distribuzione"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Tabellare"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Analitico senza ricircolo"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Analitico con ricircolo"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(21, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(237, 19)
        Me.Label13.TabIndex = 687
        Me.Label13.Text = "2. Calcolo del sistema di distribuzione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(21, 282)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(214, 19)
        Me.Label4.TabIndex = 683
        Me.Label4.Text = "4. Dati catastali (solo certificatore)"
        '
        'lblMillesimi
        '
        Me.lblMillesimi.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblMillesimi.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMillesimi.Location = New System.Drawing.Point(40, 384)
        Me.lblMillesimi.Name = "lblMillesimi"
        Me.lblMillesimi.Size = New System.Drawing.Size(383, 66)
        Me.lblMillesimi.TabIndex = 682
        Me.lblMillesimi.Text = "Se stai modellando una sola unità immobiliare in un edificio centralizzato, puoi " &
    "indicare che l'impianto è ripartito. Indica i millesimi di riscaldamento"
        Me.lblMillesimi.Visible = False
        '
        'txtAnnoW
        '
        Me.txtAnnoW.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoW.Border.Class = "TextBoxBorder"
        Me.txtAnnoW.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoW.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoW.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoW.Location = New System.Drawing.Point(41, 314)
        Me.txtAnnoW.Name = "txtAnnoW"
        Me.txtAnnoW.PreventEnterBeep = True
        Me.txtAnnoW.Size = New System.Drawing.Size(128, 25)
        Me.txtAnnoW.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtAnnoW, "Anno di installazione del generatore ")
        Me.txtAnnoW.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoW.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoW.WatermarkText = "Anno installazione"
        '
        'txtTargaACS
        '
        Me.txtTargaACS.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTargaACS.Border.Class = "TextBoxBorder"
        Me.txtTargaACS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTargaACS.DisabledBackColor = System.Drawing.Color.White
        Me.txtTargaACS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTargaACS.ForeColor = System.Drawing.Color.Black
        Me.txtTargaACS.Location = New System.Drawing.Point(185, 314)
        Me.txtTargaACS.Name = "txtTargaACS"
        Me.txtTargaACS.PreventEnterBeep = True
        Me.txtTargaACS.Size = New System.Drawing.Size(238, 25)
        Me.txtTargaACS.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtTargaACS, "Codice catastale (targa dell'impianto o numero di libretto)")
        Me.txtTargaACS.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTargaACS.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtTargaACS.WatermarkText = "Targa impianto o N° libretto"
        '
        'txtVolume
        '
        Me.txtVolume.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtVolume.Location = New System.Drawing.Point(336, 453)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(79, 25)
        Me.txtVolume.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtVolume.TabIndex = 8
        Me.txtVolume.Text = "0"
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtVolume.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVolume.ValoreMaxValidazione = 0R
        Me.txtVolume.ValoreMinValidazione = 0R
        Me.txtVolume.Visible = False
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblVolume.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVolume.Location = New System.Drawing.Point(194, 456)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(130, 19)
        Me.lblVolume.TabIndex = 673
        Me.lblVolume.Text = "Volume edificio [m³]"
        Me.lblVolume.Visible = False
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
        Me.chkRipartisci.Location = New System.Drawing.Point(44, 455)
        Me.chkRipartisci.Name = "chkRipartisci"
        Me.chkRipartisci.Size = New System.Drawing.Size(138, 20)
        Me.chkRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRipartisci.TabIndex = 7
        Me.chkRipartisci.Text = "Ripartisci l'impianto"
        '
        'chkSolareTermico
        '
        Me.chkSolareTermico.AutoSize = True
        '
        '
        '
        Me.chkSolareTermico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSolareTermico.Checked = True
        Me.chkSolareTermico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSolareTermico.CheckValue = "Y"
        Me.chkSolareTermico.FocusCuesEnabled = False
        Me.chkSolareTermico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkSolareTermico.Location = New System.Drawing.Point(53, 529)
        Me.chkSolareTermico.Name = "chkSolareTermico"
        Me.chkSolareTermico.Size = New System.Drawing.Size(280, 20)
        Me.chkSolareTermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSolareTermico.TabIndex = 661
        Me.chkSolareTermico.Text = "Mantieni l'impianto solare termico esistente"
        Me.chkSolareTermico.Visible = False
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(392, 200)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(31, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblUMPnW
        '
        Me.lblUMPnW.AutoSize = True
        Me.lblUMPnW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblUMPnW.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMPnW.Location = New System.Drawing.Point(175, 239)
        Me.lblUMPnW.Name = "lblUMPnW"
        Me.lblUMPnW.Size = New System.Drawing.Size(29, 19)
        Me.lblUMPnW.TabIndex = 17
        Me.lblUMPnW.Text = "kW"
        Me.lblUMPnW.Visible = False
        '
        'cmbACS
        '
        Me.cmbACS.DisplayMember = "Text"
        Me.cmbACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACS.DropDownWidth = 400
        Me.cmbACS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbACS.ForeColor = System.Drawing.Color.Black
        Me.cmbACS.FormattingEnabled = True
        Me.cmbACS.ItemHeight = 19
        Me.cmbACS.Location = New System.Drawing.Point(41, 200)
        Me.cmbACS.Name = "cmbACS"
        Me.cmbACS.Size = New System.Drawing.Size(345, 25)
        Me.cmbACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbACS.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbACS, "Seleziona un generatore dall'archivio")
        '
        'txtW_PBoiler
        '
        Me.txtW_PBoiler.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtW_PBoiler.Location = New System.Drawing.Point(100, 236)
        Me.txtW_PBoiler.Name = "txtW_PBoiler"
        Me.txtW_PBoiler.Size = New System.Drawing.Size(69, 25)
        Me.txtW_PBoiler.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtW_PBoiler.TabIndex = 4
        Me.txtW_PBoiler.Text = "0"
        Me.txtW_PBoiler.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtW_PBoiler.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtW_PBoiler.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtW_PBoiler, "Potenza in kW del generatore")
        Me.txtW_PBoiler.ValoreMaxValidazione = 0R
        Me.txtW_PBoiler.ValoreMinValidazione = 0R
        Me.txtW_PBoiler.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(21, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "3. Seleziona il generatore"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(21, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "1. Tipo di generazione"
        '
        'cmbTipoGenerazione
        '
        Me.cmbTipoGenerazione.DisplayMember = "Text"
        Me.cmbTipoGenerazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGenerazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGenerazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoGenerazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGenerazione.FormattingEnabled = True
        Me.cmbTipoGenerazione.ItemHeight = 19
        Me.cmbTipoGenerazione.Location = New System.Drawing.Point(42, 48)
        Me.cmbTipoGenerazione.Name = "cmbTipoGenerazione"
        Me.cmbTipoGenerazione.Size = New System.Drawing.Size(381, 25)
        Me.cmbTipoGenerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoGenerazione.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTipoGenerazione, "Modalità di generazione dell'acqua calda (separata o combinatata con altri servizi" &
        ")")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(21, 493)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 19)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "6. Eventuale impianto solare"
        Me.Label5.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(21, 358)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 19)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "5. Ripartizione"
        Me.Label1.Visible = False
        '
        'lblPnW
        '
        Me.lblPnW.AutoSize = True
        Me.lblPnW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPnW.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPnW.Location = New System.Drawing.Point(37, 239)
        Me.lblPnW.Name = "lblPnW"
        Me.lblPnW.Size = New System.Drawing.Size(57, 19)
        Me.lblPnW.TabIndex = 8
        Me.lblPnW.Text = "Potenza"
        Me.lblPnW.Visible = False
        '
        'CtrSI_ScegliUIIdro
        '
        Me.CtrSI_ScegliUIIdro.Location = New System.Drawing.Point(22, 66)
        Me.CtrSI_ScegliUIIdro.Name = "CtrSI_ScegliUIIdro"
        Me.CtrSI_ScegliUIIdro.Size = New System.Drawing.Size(519, 532)
        Me.CtrSI_ScegliUIIdro.TabIndex = 679
        '
        'chkW_Indipendenti
        '
        Me.chkW_Indipendenti.AutoSize = True
        '
        '
        '
        Me.chkW_Indipendenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkW_Indipendenti.FocusCuesEnabled = False
        Me.chkW_Indipendenti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkW_Indipendenti.Location = New System.Drawing.Point(22, 40)
        Me.chkW_Indipendenti.Name = "chkW_Indipendenti"
        Me.chkW_Indipendenti.Size = New System.Drawing.Size(309, 20)
        Me.chkW_Indipendenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkW_Indipendenti.TabIndex = 9
        Me.chkW_Indipendenti.Text = "Impianti indipendenti per ogni unità immobiliare"
        Me.ToolTip1.SetToolTip(Me.chkW_Indipendenti, "Seleziona se vuoi avere impianti indipendenti")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.chkW_Indipendenti)
        Me.Panel1.Controls.Add(Me.CtrSI_ScegliUIIdro)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(462, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 587)
        Me.Panel1.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(18, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(294, 19)
        Me.Label6.TabIndex = 681
        Me.Label6.Text = " Seleziona le zone a cui vuoi collegare il circuito"
        Me.Label6.Visible = False
        '
        'PanelCircuiti
        '
        Me.PanelCircuiti.AutoScroll = True
        Me.PanelCircuiti.Controls.Add(Me.PanelAvvertimento)
        Me.PanelCircuiti.Controls.Add(Me.PanelACS)
        Me.PanelCircuiti.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelCircuiti.Location = New System.Drawing.Point(0, 28)
        Me.PanelCircuiti.Name = "PanelCircuiti"
        Me.PanelCircuiti.Size = New System.Drawing.Size(462, 587)
        Me.PanelCircuiti.TabIndex = 689
        '
        'PanelAvvertimento
        '
        Me.PanelAvvertimento.AutoSize = True
        Me.PanelAvvertimento.Controls.Add(Me.Label7)
        Me.PanelAvvertimento.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAvvertimento.Location = New System.Drawing.Point(0, 562)
        Me.PanelAvvertimento.Name = "PanelAvvertimento"
        Me.PanelAvvertimento.Size = New System.Drawing.Size(445, 102)
        Me.PanelAvvertimento.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(21, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(394, 91)
        Me.Label7.TabIndex = 683
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelTitolo.Size = New System.Drawing.Size(1013, 28)
        Me.PanelTitolo.TabIndex = 690
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(19, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 19)
        Me.Label9.TabIndex = 673
        Me.Label9.Text = "Acqua calda sanitaria"
        '
        'ctrImpianto_Wizard_W_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelCircuiti)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImpianto_Wizard_W_New"
        Me.Size = New System.Drawing.Size(1013, 615)
        Me.PanelACS.ResumeLayout(False)
        Me.PanelACS.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelCircuiti.ResumeLayout(False)
        Me.PanelCircuiti.PerformLayout()
        Me.PanelAvvertimento.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelACS As Panel
    Friend WithEvents txtVolume As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblVolume As Label
    Friend WithEvents chkRipartisci As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSolareTermico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Button2 As Button
    Friend WithEvents lblUMPnW As Label
    Private WithEvents cmbACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtW_PBoiler As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As Label
    Private WithEvents cmbTipoGenerazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblPnW As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CtrSI_ScegliUIIdro As ctrSI_ScegliUI
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkW_Indipendenti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTargaACS As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAnnoW As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblMillesimi As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Private WithEvents cmbTipoDist As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As Label
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelCircuiti As Panel
    Friend WithEvents PanelAvvertimento As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents Label9 As Label
End Class
