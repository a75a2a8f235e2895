<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Tuttaria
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
        Me.components = New System.ComponentModel.Container()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtVolume = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbRipartisci = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbUTA = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.ComboItem38 = New DevComponents.Editors.ComboItem()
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
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTACEN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.Location = New System.Drawing.Point(834, 73)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
        Me.btnScegliGen.Symbol = ""
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 3
        '
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.Location = New System.Drawing.Point(834, 108)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = ""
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
        Me.Label14.Location = New System.Drawing.Point(839, 252)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 21)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "m³"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(575, 252)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 19)
        Me.Label15.TabIndex = 83
        Me.Label15.Text = "Volume lordo"
        '
        'txtVolume
        '
        Me.txtVolume.AutoSelectAll = True
        Me.txtVolume.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVolume.Border.Class = "TextBoxBorder"
        Me.txtVolume.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVolume.DisabledBackColor = System.Drawing.Color.White
        Me.txtVolume.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(714, 248)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.PreventEnterBeep = True
        Me.txtVolume.Size = New System.Drawing.Size(116, 29)
        Me.txtVolume.TabIndex = 14
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtVolume.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtVolume.WatermarkText = "Volume"
        '
        'cmbRipartisci
        '
        Me.cmbRipartisci.AutoItemHeight = False
        Me.cmbRipartisci.DisplayMember = "Text"
        Me.cmbRipartisci.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRipartisci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRipartisci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRipartisci.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRipartisci.ForeColor = System.Drawing.Color.Black
        Me.cmbRipartisci.FormattingEnabled = True
        Me.cmbRipartisci.IntegralHeight = False
        Me.cmbRipartisci.ItemHeight = 23
        Me.cmbRipartisci.Items.AddRange(New Object() {Me.ComboItem24, Me.ComboItem25})
        Me.cmbRipartisci.Location = New System.Drawing.Point(167, 248)
        Me.cmbRipartisci.Name = "cmbRipartisci"
        Me.cmbRipartisci.Size = New System.Drawing.Size(320, 29)
        Me.cmbRipartisci.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbRipartisci.TabIndex = 13
        Me.cmbRipartisci.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.Label13.Location = New System.Drawing.Point(28, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 19)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Ripartizione"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(28, 217)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 19)
        Me.Label10.TabIndex = 79
        Me.Label10.Text = "UTA"
        '
        'cmbUTA
        '
        Me.cmbUTA.AutoItemHeight = False
        Me.cmbUTA.DisplayMember = "Text"
        Me.cmbUTA.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUTA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUTA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUTA.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUTA.ForeColor = System.Drawing.Color.Black
        Me.cmbUTA.FormattingEnabled = True
        Me.cmbUTA.IntegralHeight = False
        Me.cmbUTA.ItemHeight = 23
        Me.cmbUTA.Items.AddRange(New Object() {Me.ComboItem36, Me.ComboItem38})
        Me.cmbUTA.Location = New System.Drawing.Point(167, 213)
        Me.cmbUTA.Name = "cmbUTA"
        Me.cmbUTA.Size = New System.Drawing.Size(320, 29)
        Me.cmbUTA.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbUTA.TabIndex = 11
        Me.cmbUTA.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbUTA.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUTA.WatermarkText = "UTA presente?"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.Text = "No"
        '
        'ComboItem38
        '
        Me.ComboItem38.FontSize = 12.0!
        Me.ComboItem38.Text = "Sì"
        '
        'cmbInstallazione
        '
        Me.cmbInstallazione.AutoItemHeight = False
        Me.cmbInstallazione.DisplayMember = "Text"
        Me.cmbInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstallazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstallazione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.ForeColor = System.Drawing.Color.Black
        Me.cmbInstallazione.FormattingEnabled = True
        Me.cmbInstallazione.IntegralHeight = False
        Me.cmbInstallazione.ItemHeight = 23
        Me.cmbInstallazione.Items.AddRange(New Object() {Me.ComboItem27, Me.ComboItem34, Me.ComboItem35})
        Me.cmbInstallazione.Location = New System.Drawing.Point(167, 178)
        Me.cmbInstallazione.Name = "cmbInstallazione"
        Me.cmbInstallazione.Size = New System.Drawing.Size(663, 29)
        Me.cmbInstallazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbInstallazione.TabIndex = 10
        Me.cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.Label9.Location = New System.Drawing.Point(28, 182)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 19)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "Installazione"
        '
        'cmbVentilazione
        '
        Me.cmbVentilazione.AutoItemHeight = False
        Me.cmbVentilazione.DisplayMember = "Text"
        Me.cmbVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVentilazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbVentilazione.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbVentilazione.FormattingEnabled = True
        Me.cmbVentilazione.IntegralHeight = False
        Me.cmbVentilazione.ItemHeight = 23
        Me.cmbVentilazione.Items.AddRange(New Object() {Me.ComboItem13, Me.ComboItem14, Me.ComboItem15})
        Me.cmbVentilazione.Location = New System.Drawing.Point(167, 143)
        Me.cmbVentilazione.Name = "cmbVentilazione"
        Me.cmbVentilazione.Size = New System.Drawing.Size(663, 29)
        Me.cmbVentilazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbVentilazione.TabIndex = 9
        Me.cmbVentilazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.Label8.Location = New System.Drawing.Point(28, 147)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 19)
        Me.Label8.TabIndex = 77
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
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Configurazione"
        '
        'cmbUI
        '
        Me.cmbUI.AutoItemHeight = False
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUI.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.ItemHeight = 23
        Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        Me.cmbUI.Location = New System.Drawing.Point(493, 108)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(337, 29)
        Me.cmbUI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbUI.TabIndex = 7
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.cmbGeneratore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbGeneratore.FormattingEnabled = True
        Me.cmbGeneratore.IntegralHeight = False
        Me.cmbGeneratore.ItemHeight = 23
        Me.cmbGeneratore.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 73)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbGeneratore.TabIndex = 2
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.Label3.Location = New System.Drawing.Point(839, 217)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 21)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "W"
        '
        'cmbServizi
        '
        Me.cmbServizi.AutoItemHeight = False
        Me.cmbServizi.DisplayMember = "Text"
        Me.cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbServizi.ForeColor = System.Drawing.Color.Black
        Me.cmbServizi.FormattingEnabled = True
        Me.cmbServizi.IntegralHeight = False
        Me.cmbServizi.ItemHeight = 23
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem7, Me.ComboItem10, Me.ComboItem11, Me.ComboItem17, Me.ComboItem18})
        Me.cmbServizi.Location = New System.Drawing.Point(167, 3)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(663, 29)
        Me.cmbServizi.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizi.TabIndex = 0
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Servizi collegati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(575, 217)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 19)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "Potenza ventilatore"
        '
        'txtPotenzaVentilatore
        '
        Me.txtPotenzaVentilatore.AutoSelectAll = True
        Me.txtPotenzaVentilatore.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenzaVentilatore.Border.Class = "TextBoxBorder"
        Me.txtPotenzaVentilatore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenzaVentilatore.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenzaVentilatore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaVentilatore.ForeColor = System.Drawing.Color.Black
        Me.txtPotenzaVentilatore.Location = New System.Drawing.Point(714, 213)
        Me.txtPotenzaVentilatore.Name = "txtPotenzaVentilatore"
        Me.txtPotenzaVentilatore.PreventEnterBeep = True
        Me.txtPotenzaVentilatore.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenzaVentilatore.TabIndex = 12
        Me.txtPotenzaVentilatore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenzaVentilatore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPotenzaVentilatore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaVentilatore.WatermarkText = "Potenza"
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.AutoItemHeight = False
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.IntegralHeight = False
        Me.cmbTipoGeneratore.ItemHeight = 23
        Me.cmbTipoGeneratore.Items.AddRange(New Object() {Me.ComboItem23, Me.ComboItem26, Me.ComboItem28, Me.ComboItem31})
        Me.cmbTipoGeneratore.Location = New System.Drawing.Point(167, 38)
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbTipoGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoGeneratore.TabIndex = 1
        Me.cmbTipoGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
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
        'ComboItem28
        '
        Me.ComboItem28.Text = "Generatore ad aria calda"
        '
        'ComboItem31
        '
        Me.ComboItem31.Text = "Pompa di calore ad aria"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(28, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 19)
        Me.Label5.TabIndex = 86
        Me.Label5.Text = "Generatore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(27, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 19)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Tipo"
        '
        'cmbTACEN
        '
        Me.cmbTACEN.AutoItemHeight = False
        Me.cmbTACEN.DisplayMember = "Text"
        Me.cmbTACEN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTACEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTACEN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTACEN.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.ForeColor = System.Drawing.Color.Black
        Me.cmbTACEN.FormattingEnabled = True
        Me.cmbTACEN.ItemHeight = 23
        Me.cmbTACEN.Items.AddRange(New Object() {Me.ComboItem19, Me.ComboItem20})
        Me.cmbTACEN.Location = New System.Drawing.Point(167, 108)
        Me.cmbTACEN.Name = "cmbTACEN"
        Me.cmbTACEN.Size = New System.Drawing.Size(320, 29)
        Me.cmbTACEN.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTACEN.TabIndex = 6
        Me.cmbTACEN.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTACEN.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.WatermarkText = "Che tipo di impianto è?"
        '
        'ComboItem19
        '
        Me.ComboItem19.Text = "Centralizzato"
        '
        'ComboItem20
        '
        Me.ComboItem20.Text = "Autonomo"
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
        'ctrWizardImpianti_Tuttaria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbTACEN)
        Me.Controls.Add(Me.Label5)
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
        Me.Name = "ctrWizardImpianti_Tuttaria"
        Me.Size = New System.Drawing.Size(980, 560)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnScegliGen As ctrWizardPulsanteSimbolo
    Friend WithEvents btnUI As ctrWizardPulsanteSimbolo
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbRipartisci As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbUTA As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbVentilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPotenzaVentilatore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
