Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardFotovoltaico_Passo4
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
        Me.txtCostoLavoriTrainanti = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblSisma = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkEco = New System.Windows.Forms.CheckBox()
        Me.chkSisma = New System.Windows.Forms.CheckBox()
        Me.chkIrepf = New System.Windows.Forms.CheckBox()
        Me.chkEco1 = New System.Windows.Forms.CheckBox()
        Me.chkEco2 = New System.Windows.Forms.CheckBox()
        Me.chkEco3 = New System.Windows.Forms.CheckBox()
        Me.LinkLabelSisma = New System.Windows.Forms.LinkLabel()
        Me.lblSisma2 = New System.Windows.Forms.Label()
        Me.txtCostoInstallazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBAtterie = New System.Windows.Forms.Label()
        Me.lblBatterieUM = New System.Windows.Forms.Label()
        Me.txtCostoBatterie = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkCondominioCondominio = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbIntervento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.lblSisma3 = New System.Windows.Forms.Label()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox2 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelParametri = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtImportoFin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTasso = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVarTasso = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAnni = New RensaTra.Controlli.LogicalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtRatePerAnno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSconto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtValCredito = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPercCredito = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelParametri.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCostoLavoriTrainanti
        '
        Me.txtCostoLavoriTrainanti.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoLavoriTrainanti.Border.Class = "TextBoxBorder"
        Me.txtCostoLavoriTrainanti.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoLavoriTrainanti.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoLavoriTrainanti.Enabled = False
        Me.txtCostoLavoriTrainanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoLavoriTrainanti.ForeColor = System.Drawing.Color.Black
        Me.txtCostoLavoriTrainanti.Location = New System.Drawing.Point(232, 390)
        Me.txtCostoLavoriTrainanti.Name = "txtCostoLavoriTrainanti"
        Me.txtCostoLavoriTrainanti.PreventEnterBeep = True
        Me.txtCostoLavoriTrainanti.Size = New System.Drawing.Size(100, 25)
        Me.txtCostoLavoriTrainanti.TabIndex = 11
        Me.txtCostoLavoriTrainanti.Text = "0"
        Me.txtCostoLavoriTrainanti.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSisma
        '
        Me.lblSisma.AutoSize = True
        Me.lblSisma.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSisma.Enabled = False
        Me.lblSisma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSisma.Location = New System.Drawing.Point(53, 393)
        Me.lblSisma.Name = "lblSisma"
        Me.lblSisma.Size = New System.Drawing.Size(173, 19)
        Me.lblSisma.TabIndex = 13
        Me.lblSisma.Text = "Costo interventi antisismici"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(32, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 19)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Superbonus"
        '
        'chkEco
        '
        Me.chkEco.AutoSize = True
        Me.chkEco.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEco.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEco.Location = New System.Drawing.Point(32, 219)
        Me.chkEco.Name = "chkEco"
        Me.chkEco.Size = New System.Drawing.Size(348, 23)
        Me.chkEco.TabIndex = 6
        Me.chkEco.Text = "L'impianto fotovoltaico è trainato da SuperEcobonus"
        Me.chkEco.UseVisualStyleBackColor = False
        '
        'chkSisma
        '
        Me.chkSisma.AutoSize = True
        Me.chkSisma.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSisma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkSisma.Location = New System.Drawing.Point(32, 356)
        Me.chkSisma.Name = "chkSisma"
        Me.chkSisma.Size = New System.Drawing.Size(362, 23)
        Me.chkSisma.TabIndex = 10
        Me.chkSisma.Text = "L'impianto fotovoltaico è trainato da SuperSismabonus"
        Me.chkSisma.UseVisualStyleBackColor = False
        '
        'chkIrepf
        '
        Me.chkIrepf.AutoSize = True
        Me.chkIrepf.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkIrepf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkIrepf.Location = New System.Drawing.Point(32, 84)
        Me.chkIrepf.Name = "chkIrepf"
        Me.chkIrepf.Size = New System.Drawing.Size(236, 23)
        Me.chkIrepf.TabIndex = 3
        Me.chkIrepf.Text = "Il beneficiario è un soggetto IRPEF"
        Me.chkIrepf.UseVisualStyleBackColor = False
        '
        'chkEco1
        '
        Me.chkEco1.AutoSize = True
        Me.chkEco1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEco1.Enabled = False
        Me.chkEco1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEco1.Location = New System.Drawing.Point(56, 251)
        Me.chkEco1.Name = "chkEco1"
        Me.chkEco1.Size = New System.Drawing.Size(310, 23)
        Me.chkEco1.TabIndex = 7
        Me.chkEco1.Text = "Isolamento delle strutture opache (comma 1a)"
        Me.chkEco1.UseVisualStyleBackColor = False
        '
        'chkEco2
        '
        Me.chkEco2.AutoSize = True
        Me.chkEco2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEco2.Enabled = False
        Me.chkEco2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEco2.Location = New System.Drawing.Point(56, 280)
        Me.chkEco2.Name = "chkEco2"
        Me.chkEco2.Size = New System.Drawing.Size(245, 23)
        Me.chkEco2.TabIndex = 8
        Me.chkEco2.Text = "Interventi sull'impianto (comma 1b)"
        Me.chkEco2.UseVisualStyleBackColor = False
        '
        'chkEco3
        '
        Me.chkEco3.AutoSize = True
        Me.chkEco3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEco3.Enabled = False
        Me.chkEco3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEco3.Location = New System.Drawing.Point(56, 309)
        Me.chkEco3.Name = "chkEco3"
        Me.chkEco3.Size = New System.Drawing.Size(243, 23)
        Me.chkEco3.TabIndex = 9
        Me.chkEco3.Text = "Interventi sull'impianto (comma 1c)"
        Me.chkEco3.UseVisualStyleBackColor = False
        '
        'LinkLabelSisma
        '
        Me.LinkLabelSisma.AutoSize = True
        Me.LinkLabelSisma.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabelSisma.Enabled = False
        Me.LinkLabelSisma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabelSisma.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSisma.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSisma.Location = New System.Drawing.Point(371, 392)
        Me.LinkLabelSisma.Name = "LinkLabelSisma"
        Me.LinkLabelSisma.Size = New System.Drawing.Size(117, 19)
        Me.LinkLabelSisma.TabIndex = 12
        Me.LinkLabelSisma.TabStop = True
        Me.LinkLabelSisma.Text = "Computi in Cloud"
        '
        'lblSisma2
        '
        Me.lblSisma2.AutoSize = True
        Me.lblSisma2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSisma2.Enabled = False
        Me.lblSisma2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblSisma2.Location = New System.Drawing.Point(228, 418)
        Me.lblSisma2.Name = "lblSisma2"
        Me.lblSisma2.Size = New System.Drawing.Size(218, 19)
        Me.lblSisma2.TabIndex = 13
        Me.lblSisma2.Text = "Costi che esulano da fotovoltaico"
        '
        'txtCostoInstallazione
        '
        Me.txtCostoInstallazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoInstallazione.Border.Class = "TextBoxBorder"
        Me.txtCostoInstallazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoInstallazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoInstallazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoInstallazione.ForeColor = System.Drawing.Color.Black
        Me.txtCostoInstallazione.Location = New System.Drawing.Point(232, 15)
        Me.txtCostoInstallazione.Name = "txtCostoInstallazione"
        Me.txtCostoInstallazione.PreventEnterBeep = True
        Me.txtCostoInstallazione.Size = New System.Drawing.Size(100, 25)
        Me.txtCostoInstallazione.TabIndex = 0
        Me.txtCostoInstallazione.Text = "0"
        Me.txtCostoInstallazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(32, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(179, 19)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Costo impianto fotovoltaico"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(371, 18)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(117, 19)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Computi in Cloud"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(338, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 19)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "€"
        '
        'lblBAtterie
        '
        Me.lblBAtterie.AutoSize = True
        Me.lblBAtterie.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBAtterie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblBAtterie.Location = New System.Drawing.Point(32, 53)
        Me.lblBAtterie.Name = "lblBAtterie"
        Me.lblBAtterie.Size = New System.Drawing.Size(96, 19)
        Me.lblBAtterie.TabIndex = 18
        Me.lblBAtterie.Text = "Costo batterie"
        '
        'lblBatterieUM
        '
        Me.lblBatterieUM.AutoSize = True
        Me.lblBatterieUM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBatterieUM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblBatterieUM.Location = New System.Drawing.Point(338, 53)
        Me.lblBatterieUM.Name = "lblBatterieUM"
        Me.lblBatterieUM.Size = New System.Drawing.Size(17, 19)
        Me.lblBatterieUM.TabIndex = 18
        Me.lblBatterieUM.Text = "€"
        '
        'txtCostoBatterie
        '
        Me.txtCostoBatterie.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoBatterie.Border.Class = "TextBoxBorder"
        Me.txtCostoBatterie.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoBatterie.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoBatterie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoBatterie.ForeColor = System.Drawing.Color.Black
        Me.txtCostoBatterie.Location = New System.Drawing.Point(232, 50)
        Me.txtCostoBatterie.Name = "txtCostoBatterie"
        Me.txtCostoBatterie.PreventEnterBeep = True
        Me.txtCostoBatterie.Size = New System.Drawing.Size(100, 25)
        Me.txtCostoBatterie.TabIndex = 2
        Me.txtCostoBatterie.Text = "0"
        Me.txtCostoBatterie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCondominioCondominio
        '
        Me.chkCondominioCondominio.AutoSize = True
        Me.chkCondominioCondominio.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCondominioCondominio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCondominioCondominio.Location = New System.Drawing.Point(32, 115)
        Me.chkCondominioCondominio.Name = "chkCondominioCondominio"
        Me.chkCondominioCondominio.Size = New System.Drawing.Size(416, 23)
        Me.chkCondominioCondominio.TabIndex = 4
        Me.chkCondominioCondominio.Text = "L'impianto è condominiale e l'edificio è a prevalenza residenziale"
        Me.chkCondominioCondominio.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(32, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 19)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "L'intervento è"
        '
        'cmbIntervento
        '
        Me.cmbIntervento.DisplayMember = "Text"
        Me.cmbIntervento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbIntervento.FormattingEnabled = True
        Me.cmbIntervento.ItemHeight = 19
        Me.cmbIntervento.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem5, Me.ComboItem4})
        Me.cmbIntervento.Location = New System.Drawing.Point(135, 154)
        Me.cmbIntervento.Name = "cmbIntervento"
        Me.cmbIntervento.Size = New System.Drawing.Size(315, 25)
        Me.cmbIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIntervento.TabIndex = 5
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Demolizione e ricostruzione"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Ristrutturazione edilizia"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Nuova costruzione"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Manutenzione straordinaria"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Restauro e risanamento conservativo"
        '
        'lblSisma3
        '
        Me.lblSisma3.AutoSize = True
        Me.lblSisma3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSisma3.Enabled = False
        Me.lblSisma3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSisma3.Location = New System.Drawing.Point(338, 393)
        Me.lblSisma3.Name = "lblSisma3"
        Me.lblSisma3.Size = New System.Drawing.Size(17, 19)
        Me.lblSisma3.TabIndex = 18
        Me.lblSisma3.Text = "€"
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.Location = New System.Drawing.Point(488, 18)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(32, 22)
        Me.SymbolBox1.Symbol = ChrW(&HF1E0)
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.SymbolBox1.TabIndex = 19
        Me.SymbolBox1.Text = "SymbolBox1"
        '
        'SymbolBox2
        '
        Me.SymbolBox2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox2.Location = New System.Drawing.Point(488, 390)
        Me.SymbolBox2.Name = "SymbolBox2"
        Me.SymbolBox2.Size = New System.Drawing.Size(32, 22)
        Me.SymbolBox2.Symbol = ChrW(&HF1E0)
        Me.SymbolBox2.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.SymbolBox2.TabIndex = 19
        Me.SymbolBox2.Text = "SymbolBox1"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(28, 446)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(373, 19)
        Me.LinkLabel1.TabIndex = 20
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Altri parametri (sconto in fattura, tasso di interesse ed altro)"
        '
        'PanelParametri
        '
        Me.PanelParametri.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelParametri.Controls.Add(Me.Label8)
        Me.PanelParametri.Controls.Add(Me.txtImportoFin)
        Me.PanelParametri.Controls.Add(Me.Label9)
        Me.PanelParametri.Controls.Add(Me.txtTasso)
        Me.PanelParametri.Controls.Add(Me.Label10)
        Me.PanelParametri.Controls.Add(Me.txtVarTasso)
        Me.PanelParametri.Controls.Add(Me.Label11)
        Me.PanelParametri.Controls.Add(Me.txtAnni)
        Me.PanelParametri.Controls.Add(Me.Label12)
        Me.PanelParametri.Controls.Add(Me.txtRatePerAnno)
        Me.PanelParametri.Controls.Add(Me.Label1)
        Me.PanelParametri.Controls.Add(Me.txtSconto)
        Me.PanelParametri.Controls.Add(Me.Label3)
        Me.PanelParametri.Controls.Add(Me.txtValCredito)
        Me.PanelParametri.Controls.Add(Me.Label7)
        Me.PanelParametri.Controls.Add(Me.txtPercCredito)
        Me.PanelParametri.Location = New System.Drawing.Point(31, 477)
        Me.PanelParametri.Name = "PanelParametri"
        Me.PanelParametri.Size = New System.Drawing.Size(489, 252)
        Me.PanelParametri.TabIndex = 21
        Me.PanelParametri.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(240, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 13)
        Me.Label8.TabIndex = 720
        Me.Label8.Text = "Importo finanziato [%]"
        '
        'txtImportoFin
        '
        Me.txtImportoFin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtImportoFin.Location = New System.Drawing.Point(391, 50)
        Me.txtImportoFin.Name = "txtImportoFin"
        Me.txtImportoFin.Size = New System.Drawing.Size(45, 22)
        Me.txtImportoFin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtImportoFin.TabIndex = 721
        Me.txtImportoFin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtImportoFin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtImportoFin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtImportoFin.ValoreMaxValidazione = 0R
        Me.txtImportoFin.ValoreMinValidazione = 0R
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(240, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 722
        Me.Label9.Text = "Tasso interesse [%]"
        '
        'txtTasso
        '
        Me.txtTasso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTasso.Location = New System.Drawing.Point(391, 78)
        Me.txtTasso.Name = "txtTasso"
        Me.txtTasso.NumeroDecimali = 3
        Me.txtTasso.Size = New System.Drawing.Size(45, 22)
        Me.txtTasso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTasso.TabIndex = 723
        Me.txtTasso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTasso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtTasso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtTasso.ValoreMaxValidazione = 0R
        Me.txtTasso.ValoreMinValidazione = 0R
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(240, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 724
        Me.Label10.Text = "Varianza tasso [%]"
        '
        'txtVarTasso
        '
        Me.txtVarTasso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVarTasso.Location = New System.Drawing.Point(391, 106)
        Me.txtVarTasso.Name = "txtVarTasso"
        Me.txtVarTasso.NumeroDecimali = 3
        Me.txtVarTasso.Size = New System.Drawing.Size(45, 22)
        Me.txtVarTasso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtVarTasso.TabIndex = 725
        Me.txtVarTasso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVarTasso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtVarTasso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtVarTasso.ValoreMaxValidazione = 0R
        Me.txtVarTasso.ValoreMinValidazione = 0R
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(1, 111)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(145, 13)
        Me.Label11.TabIndex = 726
        Me.Label11.Text = "Anni durata finanziamento"
        '
        'txtAnni
        '
        Me.txtAnni.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAnni.Location = New System.Drawing.Point(174, 106)
        Me.txtAnni.Name = "txtAnni"
        Me.txtAnni.Size = New System.Drawing.Size(45, 22)
        Me.txtAnni.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtAnni.TabIndex = 727
        Me.txtAnni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnni.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtAnni.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtAnni.ValoreMaxValidazione = 0R
        Me.txtAnni.ValoreMinValidazione = 0R
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(1, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 728
        Me.Label12.Text = "N. rate per anno"
        '
        'txtRatePerAnno
        '
        Me.txtRatePerAnno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRatePerAnno.Location = New System.Drawing.Point(174, 134)
        Me.txtRatePerAnno.Name = "txtRatePerAnno"
        Me.txtRatePerAnno.Size = New System.Drawing.Size(45, 22)
        Me.txtRatePerAnno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtRatePerAnno.TabIndex = 729
        Me.txtRatePerAnno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRatePerAnno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtRatePerAnno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtRatePerAnno.ValoreMaxValidazione = 0R
        Me.txtRatePerAnno.ValoreMinValidazione = 0R
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 716
        Me.Label1.Text = "Sconto in fattura [%]"
        '
        'txtSconto
        '
        Me.txtSconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSconto.Location = New System.Drawing.Point(174, 14)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(45, 22)
        Me.txtSconto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtSconto.TabIndex = 717
        Me.txtSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSconto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtSconto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtSconto.ValoreMaxValidazione = 0R
        Me.txtSconto.ValoreMinValidazione = 0R
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(1, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 714
        Me.Label3.Text = "Valore acquisto credito [%]"
        '
        'txtValCredito
        '
        Me.txtValCredito.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtValCredito.Location = New System.Drawing.Point(174, 50)
        Me.txtValCredito.Name = "txtValCredito"
        Me.txtValCredito.Size = New System.Drawing.Size(45, 22)
        Me.txtValCredito.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtValCredito.TabIndex = 715
        Me.txtValCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValCredito.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtValCredito.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtValCredito.ValoreMaxValidazione = 0R
        Me.txtValCredito.ValoreMinValidazione = 0R
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(1, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 13)
        Me.Label7.TabIndex = 712
        Me.Label7.Text = "Percentuale credito ceduto [%]"
        '
        'txtPercCredito
        '
        Me.txtPercCredito.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPercCredito.Location = New System.Drawing.Point(174, 78)
        Me.txtPercCredito.Name = "txtPercCredito"
        Me.txtPercCredito.Size = New System.Drawing.Size(45, 22)
        Me.txtPercCredito.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPercCredito.TabIndex = 713
        Me.txtPercCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPercCredito.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale
        Me.txtPercCredito.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txtPercCredito.ValoreMaxValidazione = 0R
        Me.txtPercCredito.ValoreMinValidazione = 0R
        '
        'ctrWizardFotovoltaico_Passo4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelParametri)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.SymbolBox2)
        Me.Controls.Add(Me.SymbolBox1)
        Me.Controls.Add(Me.cmbIntervento)
        Me.Controls.Add(Me.chkCondominioCondominio)
        Me.Controls.Add(Me.txtCostoBatterie)
        Me.Controls.Add(Me.lblSisma3)
        Me.Controls.Add(Me.lblBatterieUM)
        Me.Controls.Add(Me.txtCostoInstallazione)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblBAtterie)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabelSisma)
        Me.Controls.Add(Me.txtCostoLavoriTrainanti)
        Me.Controls.Add(Me.lblSisma2)
        Me.Controls.Add(Me.lblSisma)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkEco3)
        Me.Controls.Add(Me.chkEco2)
        Me.Controls.Add(Me.chkEco1)
        Me.Controls.Add(Me.chkEco)
        Me.Controls.Add(Me.chkSisma)
        Me.Controls.Add(Me.chkIrepf)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardFotovoltaico_Passo4"
        Me.Size = New System.Drawing.Size(855, 716)
        Me.PanelParametri.ResumeLayout(False)
        Me.PanelParametri.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCostoLavoriTrainanti As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblSisma As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEco As System.Windows.Forms.CheckBox
    Friend WithEvents chkSisma As System.Windows.Forms.CheckBox
    Friend WithEvents chkIrepf As System.Windows.Forms.CheckBox
    Friend WithEvents chkEco1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEco2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEco3 As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabelSisma As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSisma2 As System.Windows.Forms.Label
    Friend WithEvents txtCostoInstallazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblBAtterie As System.Windows.Forms.Label
    Friend WithEvents lblBatterieUM As System.Windows.Forms.Label
    Friend WithEvents txtCostoBatterie As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkCondominioCondominio As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbIntervento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents lblSisma3 As System.Windows.Forms.Label
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox2 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelParametri As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSconto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtValCredito As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPercCredito As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtImportoFin As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTasso As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtVarTasso As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAnni As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRatePerAnno As RensaTra.Controlli.LogicalTextBox
End Class
End Namespace
