<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_AriaPrimaria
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
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtVolume = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbRipartisci = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbVentilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPotenzaVentilatore = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblNumTerm = New System.Windows.Forms.Label()
        Me.txtNumEmettitori = New System.Windows.Forms.NumericUpDown()
        Me.chkValvole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnTerm = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.cmbTerminale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem21 = New DevComponents.Editors.ComboItem()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.ComboItem30 = New DevComponents.Editors.ComboItem()
        Me.ComboItem32 = New DevComponents.Editors.ComboItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbUTA = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ComboItem38 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbTACEN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem33 = New DevComponents.Editors.ComboItem()
        Me.ComboItem37 = New DevComponents.Editors.ComboItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.AutoItemHeight = False
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.IntegralHeight = False
        Me.cmbTipoGeneratore.ItemHeight = 23
        Me.cmbTipoGeneratore.Items.AddRange(New Object() {Me.ComboItem23, Me.ComboItem26})
        Me.cmbTipoGeneratore.Location = New System.Drawing.Point(167, 38)
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoGeneratore.TabIndex = 1
        Me.cmbTipoGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbTipoGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoGeneratore.WatermarkText = "Tipo di generatore"
        '
        'ComboItem23
        '
        Me.ComboItem23.Text = "Caldaia ad acqua"
        '
        'ComboItem26
        '
        Me.ComboItem26.Text = "Pompa di calore ad acqua"
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.Location = New System.Drawing.Point(843, 73)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
        Me.btnScegliGen.Symbol = "58836"
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 3
        '
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.Location = New System.Drawing.Point(843, 108)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(839, 284)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 21)
        Me.Label14.TabIndex = 106
        Me.Label14.Text = "m³"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(575, 284)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 19)
        Me.Label15.TabIndex = 105
        Me.Label15.Text = "Volume lordo"
        '
        'txtVolume
        '
        Me.txtVolume.AutoSelectAll = True
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.Border.Class = "TextBoxBorder"
        Me.txtVolume.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVolume.DisabledBackColor = System.Drawing.Color.White
        Me.txtVolume.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(714, 280)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.PreventEnterBeep = True
        Me.txtVolume.Size = New System.Drawing.Size(116, 29)
        Me.txtVolume.TabIndex = 16
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.txtVolume.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.WatermarkText = "Volume"
        '
        'cmbRipartisci
        '
        Me.cmbRipartisci.AutoItemHeight = False
        Me.cmbRipartisci.DisplayMember = "Text"
        Me.cmbRipartisci.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRipartisci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRipartisci.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRipartisci.ForeColor = System.Drawing.Color.Black
        Me.cmbRipartisci.FormattingEnabled = True
        Me.cmbRipartisci.IntegralHeight = False
        Me.cmbRipartisci.ItemHeight = 23
        Me.cmbRipartisci.Items.AddRange(New Object() {Me.ComboItem24, Me.ComboItem25})
        Me.cmbRipartisci.Location = New System.Drawing.Point(167, 284)
        Me.cmbRipartisci.Name = "cmbRipartisci"
        Me.cmbRipartisci.Size = New System.Drawing.Size(320, 29)
        Me.cmbRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRipartisci.TabIndex = 15
        Me.cmbRipartisci.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbRipartisci.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRipartisci.WatermarkText = "Vuoi ripartire la centrale"
        '
        'ComboItem24
        '
        Me.ComboItem24.FontSize = 12.0!
        Me.ComboItem24.Text = "No"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.Text = "Sì"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(28, 288)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 19)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "Ripartizione"
        '
        'cmbInstallazione
        '
        Me.cmbInstallazione.AutoItemHeight = False
        Me.cmbInstallazione.DisplayMember = "Text"
        Me.cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstallazione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.ForeColor = System.Drawing.Color.Black
        Me.cmbInstallazione.FormattingEnabled = True
        Me.cmbInstallazione.IntegralHeight = False
        Me.cmbInstallazione.ItemHeight = 23
        Me.cmbInstallazione.Items.AddRange(New Object() {Me.ComboItem27, Me.ComboItem34, Me.ComboItem35})
        Me.cmbInstallazione.Location = New System.Drawing.Point(167, 214)
        Me.cmbInstallazione.Name = "cmbInstallazione"
        Me.cmbInstallazione.Size = New System.Drawing.Size(320, 29)
        Me.cmbInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbInstallazione.TabIndex = 12
        Me.cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbInstallazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.WatermarkText = "Dov'è installata la centrale?"
        '
        'ComboItem27
        '
        Me.ComboItem27.FontSize = 12.0!
        Me.ComboItem27.Text = "Interno"
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.Text = "Esterno"
        '
        'ComboItem35
        '
        Me.ComboItem35.Text = "Centrale termica"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(28, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 19)
        Me.Label9.TabIndex = 102
        Me.Label9.Text = "Installazione"
        '
        'cmbVentilazione
        '
        Me.cmbVentilazione.AutoItemHeight = False
        Me.cmbVentilazione.DisplayMember = "Text"
        Me.cmbVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVentilazione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbVentilazione.FormattingEnabled = True
        Me.cmbVentilazione.IntegralHeight = False
        Me.cmbVentilazione.ItemHeight = 23
        Me.cmbVentilazione.Items.AddRange(New Object() {Me.ComboItem13, Me.ComboItem14, Me.ComboItem15})
        Me.cmbVentilazione.Location = New System.Drawing.Point(167, 179)
        Me.cmbVentilazione.Name = "cmbVentilazione"
        Me.cmbVentilazione.Size = New System.Drawing.Size(320, 29)
        Me.cmbVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVentilazione.TabIndex = 11
        Me.cmbVentilazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbVentilazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbVentilazione.WatermarkText = "Tipo di ventilazione"
        '
        'ComboItem13
        '
        Me.ComboItem13.Text = "Doppio flusso con recupero di calore"
        '
        'ComboItem14
        '
        Me.ComboItem14.Text = "Doppio flusso senza recupero di calore"
        '
        'ComboItem15
        '
        Me.ComboItem15.Text = "Singolo flusso"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(28, 183)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 19)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Ventilazione"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(28, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 19)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Configurazione"
        '
        'cmbUI
        '
        Me.cmbUI.AutoItemHeight = False
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 23
        Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        Me.cmbUI.Location = New System.Drawing.Point(493, 108)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(337, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUI.TabIndex = 7
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbUI.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.WatermarkText = "A chi è collegata la centrale?"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.Text = "Questa centrale serve tutte le unità"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.Text = "Questa centrale serve una sola unità o zona"
        '
        'ComboItem12
        '
        Me.ComboItem12.Text = "Questa centrale serve una selezione di unità o zone"
        '
        'ComboItem16
        '
        Me.ComboItem16.Text = "Questa centrale si ripete identica in più unità termoautonome"
        '
        'cmbGeneratore
        '
        Me.cmbGeneratore.AutoItemHeight = False
        Me.cmbGeneratore.DisplayMember = "Text"
        Me.cmbGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.IntegralHeight = False
        Me.cmbGeneratore.ItemHeight = 23
        Me.cmbGeneratore.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 73)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbGeneratore.TabIndex = 2
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona un generatore dall'archivio"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.Text = "Riscaldamento"
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.Text = "Riscaldamento e ACS"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.Text = "ACS"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.Text = "Raffrescamento"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.Text = "Riscaldamento, Raffrescamento e ACS"
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.Text = "Riscaldamento e Raffrescamento"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(839, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 21)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "W"
        '
        'cmbServizi
        '
        Me.cmbServizi.AutoItemHeight = False
        Me.cmbServizi.DisplayMember = "Text"
        Me.cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbServizi.ForeColor = System.Drawing.Color.Black
        Me.cmbServizi.FormattingEnabled = True
        Me.cmbServizi.IntegralHeight = False
        Me.cmbServizi.ItemHeight = 23
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem7, Me.ComboItem10, Me.ComboItem11, Me.ComboItem17, Me.ComboItem18})
        Me.cmbServizi.Location = New System.Drawing.Point(167, 3)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(663, 29)
        Me.cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizi.TabIndex = 0
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbServizi.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbServizi.WatermarkText = "Quali servizi sono collegati?"
        '
        'ComboItem29
        '
        Me.ComboItem29.FontSize = 12.0!
        Me.ComboItem29.Text = "Riscaldamento"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "ACS"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "Riscaldamento e ACS"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "Raffrescamento"
        '
        'ComboItem17
        '
        Me.ComboItem17.Text = "Riscaldamento e raffrescamento"
        '
        'ComboItem18
        '
        Me.ComboItem18.Text = "Riscaldamento, ACS e raffrescamento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(28, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 19)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Servizi collegati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(575, 253)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 19)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Potenza ventilatore"
        '
        'txtPotenzaVentilatore
        '
        Me.txtPotenzaVentilatore.AutoSelectAll = True
        Me.txtPotenzaVentilatore.BackColor = System.Drawing.Color.White
        Me.txtPotenzaVentilatore.Border.Class = "TextBoxBorder"
        Me.txtPotenzaVentilatore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenzaVentilatore.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenzaVentilatore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaVentilatore.ForeColor = System.Drawing.Color.Black
        Me.txtPotenzaVentilatore.Location = New System.Drawing.Point(714, 249)
        Me.txtPotenzaVentilatore.Name = "txtPotenzaVentilatore"
        Me.txtPotenzaVentilatore.PreventEnterBeep = True
        Me.txtPotenzaVentilatore.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenzaVentilatore.TabIndex = 14
        Me.txtPotenzaVentilatore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenzaVentilatore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.txtPotenzaVentilatore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaVentilatore.WatermarkText = "Potenza"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.lblNumTerm)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtNumEmettitori)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkValvole)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(564, 142)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(341, 31)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'lblNumTerm
        '
        Me.lblNumTerm.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumTerm.AutoSize = True
        Me.lblNumTerm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNumTerm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblNumTerm.Location = New System.Drawing.Point(3, 6)
        Me.lblNumTerm.Name = "lblNumTerm"
        Me.lblNumTerm.Size = New System.Drawing.Size(87, 19)
        Me.lblNumTerm.TabIndex = 38
        Me.lblNumTerm.Text = "in numero di"
        Me.lblNumTerm.Visible = False
        '
        'txtNumEmettitori
        '
        Me.txtNumEmettitori.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNumEmettitori.AutoSize = True
        Me.txtNumEmettitori.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumEmettitori.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumEmettitori.Location = New System.Drawing.Point(96, 3)
        Me.txtNumEmettitori.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumEmettitori.Name = "txtNumEmettitori"
        Me.txtNumEmettitori.Size = New System.Drawing.Size(49, 25)
        Me.txtNumEmettitori.TabIndex = 0
        Me.txtNumEmettitori.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumEmettitori.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumEmettitori.Visible = False
        '
        'chkValvole
        '
        Me.chkValvole.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkValvole.AutoSize = True
        Me.chkValvole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkValvole.EnableMarkup = False
        Me.chkValvole.FocusCuesEnabled = False
        Me.chkValvole.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkValvole.Location = New System.Drawing.Point(151, 5)
        Me.chkValvole.Name = "chkValvole"
        Me.chkValvole.Size = New System.Drawing.Size(187, 20)
        Me.chkValvole.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkValvole.TabIndex = 1
        Me.chkValvole.Text = "con le valvole termostatiche"
        Me.chkValvole.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnTerm
        '
        Me.btnTerm.BackColor = System.Drawing.Color.White
        Me.btnTerm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTerm.Location = New System.Drawing.Point(493, 143)
        Me.btnTerm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTerm.Name = "btnTerm"
        Me.btnTerm.Size = New System.Drawing.Size(30, 29)
        Me.btnTerm.Symbol = "58836"
        Me.btnTerm.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTerm.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTerm.SymbolSize = 0.0!
        Me.btnTerm.TabIndex = 9
        '
        'cmbTerminale
        '
        Me.cmbTerminale.AutoItemHeight = False
        Me.cmbTerminale.DisplayMember = "Text"
        Me.cmbTerminale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerminale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerminale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTerminale.ForeColor = System.Drawing.Color.Black
        Me.cmbTerminale.FormattingEnabled = True
        Me.cmbTerminale.IntegralHeight = False
        Me.cmbTerminale.ItemHeight = 23
        Me.cmbTerminale.Items.AddRange(New Object() {Me.ComboItem19, Me.ComboItem20, Me.ComboItem21, Me.ComboItem22, Me.ComboItem30, Me.ComboItem32})
        Me.cmbTerminale.Location = New System.Drawing.Point(167, 143)
        Me.cmbTerminale.Name = "cmbTerminale"
        Me.cmbTerminale.Size = New System.Drawing.Size(320, 29)
        Me.cmbTerminale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTerminale.TabIndex = 8
        Me.cmbTerminale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbTerminale.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTerminale.WatermarkText = "Terminali emettitori"
        '
        'ComboItem19
        '
        Me.ComboItem19.FontSize = 12.0!
        Me.ComboItem19.Text = "Radiatori"
        '
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.Text = "Pannelli radianti"
        '
        'ComboItem21
        '
        Me.ComboItem21.FontSize = 12.0!
        Me.ComboItem21.Text = "Ventilconvettori o Fancoil "
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.Text = "Termoconvettori"
        '
        'ComboItem30
        '
        Me.ComboItem30.FontSize = 12.0!
        Me.ComboItem30.Text = "Pannelli radianti e radiatori "
        '
        'ComboItem32
        '
        Me.ComboItem32.Text = "Ventilconvettori e radiatori "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(28, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 19)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Terminali"
        '
        'cmbUTA
        '
        Me.cmbUTA.AutoItemHeight = False
        Me.cmbUTA.DisplayMember = "Text"
        Me.cmbUTA.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUTA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUTA.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUTA.ForeColor = System.Drawing.Color.Black
        Me.cmbUTA.FormattingEnabled = True
        Me.cmbUTA.IntegralHeight = False
        Me.cmbUTA.ItemHeight = 23
        Me.cmbUTA.Items.AddRange(New Object() {Me.ComboItem28, Me.ComboItem31})
        Me.cmbUTA.Location = New System.Drawing.Point(167, 249)
        Me.cmbUTA.Name = "cmbUTA"
        Me.cmbUTA.Size = New System.Drawing.Size(320, 29)
        Me.cmbUTA.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUTA.TabIndex = 13
        Me.cmbUTA.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbUTA.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUTA.WatermarkText = "UTA presente?"
        '
        'ComboItem28
        '
        Me.ComboItem28.Text = "No"
        '
        'ComboItem31
        '
        Me.ComboItem31.Text = "Sì"
        '
        'ComboItem38
        '
        Me.ComboItem38.FontSize = 12.0!
        Me.ComboItem38.Text = "Sì"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.Text = "No"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(28, 253)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 19)
        Me.Label10.TabIndex = 103
        Me.Label10.Text = "UTA"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 19)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "Generatore"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(28, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 19)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Tipo"
        '
        'cmbTACEN
        '
        Me.cmbTACEN.AutoItemHeight = False
        Me.cmbTACEN.DisplayMember = "Text"
        Me.cmbTACEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTACEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTACEN.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.ForeColor = System.Drawing.Color.Black
        Me.cmbTACEN.FormattingEnabled = True
        Me.cmbTACEN.ItemHeight = 23
        Me.cmbTACEN.Items.AddRange(New Object() {Me.ComboItem33, Me.ComboItem37})
        Me.cmbTACEN.Location = New System.Drawing.Point(167, 108)
        Me.cmbTACEN.Name = "cmbTACEN"
        Me.cmbTACEN.Size = New System.Drawing.Size(320, 29)
        Me.cmbTACEN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTACEN.TabIndex = 6
        Me.cmbTACEN.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocusedOrEnabled
        Me.cmbTACEN.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.WatermarkText = "Che tipo di impianto è?"
        '
        'ComboItem33
        '
        Me.ComboItem33.Text = "Centralizzato"
        '
        'ComboItem37
        '
        Me.ComboItem37.Text = "Autonomo"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivioToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.AggiungiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 76)
        '
        'ArchivioToolStripMenuItem
        '
        Me.ArchivioToolStripMenuItem.Name = "ArchivioToolStripMenuItem"
        Me.ArchivioToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.ArchivioToolStripMenuItem.Text = "Archivio"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'AggiungiToolStripMenuItem
        '
        Me.AggiungiToolStripMenuItem.Name = "AggiungiToolStripMenuItem"
        Me.AggiungiToolStripMenuItem.Size = New System.Drawing.Size(133, 24)
        Me.AggiungiToolStripMenuItem.Text = "Aggiungi"
        '
        'ctrWizardImpianti_AriaPrimaria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbTACEN)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.btnTerm)
        Me.Controls.Add(Me.cmbTerminale)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbTipoGeneratore)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Controls.Add(Me.btnUI)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.cmbRipartisci)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbUTA)
        Me.Controls.Add(Me.cmbInstallazione)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbVentilazione)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbUI)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbServizi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPotenzaVentilatore)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_AriaPrimaria"
        Me.Size = New System.Drawing.Size(1019, 533)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbRipartisci As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbVentilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPotenzaVentilatore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblNumTerm As System.Windows.Forms.Label
    Friend WithEvents txtNumEmettitori As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkValvole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnTerm As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents cmbTerminale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem21 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem30 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem32 As DevComponents.Editors.ComboItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbUTA As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem33 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem37 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
