<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Biomassa
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnTerm = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.txtNumCaldaie = New System.Windows.Forms.NumericUpDown()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.txtNumEmettitori = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtVolume = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbRipartisci = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem21 = New DevComponents.Editors.ComboItem()
        Me.txtRicircolo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbRicircolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem38 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCaldaie = New System.Windows.Forms.Label()
        Me.lblNumTerm = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnScegliAccumulo = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ComboItem30 = New DevComponents.Editors.ComboItem()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPotenzaPompe = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbBAtteria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.chkValvole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTerminale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTACEN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.cmbConAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.txtNumCaldaie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTerm
        '
        Me.btnTerm.BackColor = System.Drawing.Color.White
        Me.btnTerm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTerm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTerm.Location = New System.Drawing.Point(493, 143)
        Me.btnTerm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTerm.Name = "btnTerm"
        Me.btnTerm.Size = New System.Drawing.Size(30, 29)
        Me.btnTerm.Symbol = "58836"
        Me.btnTerm.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTerm.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTerm.SymbolSize = 0.0!
        Me.btnTerm.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnTerm, "Definisci a quali zone sono connessi i terminali")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(575, 253)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 19)
        Me.Label15.TabIndex = 83
        Me.Label15.Text = "Volume lordo"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.Text = "No"
        '
        'txtNumCaldaie
        '
        Me.txtNumCaldaie.AutoSize = True
        Me.txtNumCaldaie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumCaldaie.Enabled = False
        Me.txtNumCaldaie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumCaldaie.Location = New System.Drawing.Point(642, 110)
        Me.txtNumCaldaie.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumCaldaie.Name = "txtNumCaldaie"
        Me.txtNumCaldaie.Size = New System.Drawing.Size(50, 25)
        Me.txtNumCaldaie.TabIndex = 8
        Me.txtNumCaldaie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumCaldaie.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.Location = New System.Drawing.Point(836, 73)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnUI, "Decidi a quale unità o zona la centrale è connessa")
        '
        'txtNumEmettitori
        '
        Me.txtNumEmettitori.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNumEmettitori.AutoSize = True
        Me.txtNumEmettitori.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumEmettitori.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumEmettitori.Location = New System.Drawing.Point(68, 3)
        Me.txtNumEmettitori.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumEmettitori.Name = "txtNumEmettitori"
        Me.txtNumEmettitori.Size = New System.Drawing.Size(49, 25)
        Me.txtNumEmettitori.TabIndex = 0
        Me.txtNumEmettitori.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumEmettitori.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumEmettitori.Visible = False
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
        Me.txtVolume.TabIndex = 17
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
        Me.cmbRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbRipartisci.TabIndex = 16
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
        Me.Label13.Location = New System.Drawing.Point(28, 253)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 19)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Ripartizione"
        '
        'ComboItem35
        '
        Me.ComboItem35.Text = "Centrale termica"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(839, 217)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 21)
        Me.Label11.TabIndex = 81
        Me.Label11.Text = "W"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(575, 218)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 19)
        Me.Label12.TabIndex = 80
        Me.Label12.Text = "Pompa di ricircolo"
        '
        'ComboItem27
        '
        Me.ComboItem27.FontSize = 12.0!
        Me.ComboItem27.Text = "Interno"
        '
        'ComboItem23
        '
        Me.ComboItem23.Text = "Ventilconvettori e radiatori "
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.Text = "Esterno"
        '
        'ComboItem21
        '
        Me.ComboItem21.FontSize = 12.0!
        Me.ComboItem21.Text = "Termoconvettori"
        '
        'txtRicircolo
        '
        Me.txtRicircolo.AutoSelectAll = True
        Me.txtRicircolo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtRicircolo.Border.Class = "TextBoxBorder"
        Me.txtRicircolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicircolo.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicircolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtRicircolo.ForeColor = System.Drawing.Color.Black
        Me.txtRicircolo.Location = New System.Drawing.Point(714, 213)
        Me.txtRicircolo.Name = "txtRicircolo"
        Me.txtRicircolo.PreventEnterBeep = True
        Me.txtRicircolo.Size = New System.Drawing.Size(116, 29)
        Me.txtRicircolo.TabIndex = 15
        Me.txtRicircolo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRicircolo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtRicircolo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtRicircolo.WatermarkText = "Potenza"
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.Text = "Pannelli radianti e radiatori "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(28, 218)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 19)
        Me.Label10.TabIndex = 79
        Me.Label10.Text = "Ricircolo ACS"
        '
        'cmbRicircolo
        '
        Me.cmbRicircolo.AutoItemHeight = False
        Me.cmbRicircolo.DisplayMember = "Text"
        Me.cmbRicircolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRicircolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRicircolo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRicircolo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRicircolo.ForeColor = System.Drawing.Color.Black
        Me.cmbRicircolo.FormattingEnabled = True
        Me.cmbRicircolo.IntegralHeight = False
        Me.cmbRicircolo.ItemHeight = 23
        Me.cmbRicircolo.Items.AddRange(New Object() {Me.ComboItem36, Me.ComboItem38})
        Me.cmbRicircolo.Location = New System.Drawing.Point(167, 213)
        Me.cmbRicircolo.Name = "cmbRicircolo"
        Me.cmbRicircolo.Size = New System.Drawing.Size(320, 29)
        Me.cmbRicircolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbRicircolo.TabIndex = 14
        Me.cmbRicircolo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbRicircolo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbRicircolo.WatermarkText = "C'è il ricircolo dell'ACS?"
        '
        'ComboItem38
        '
        Me.ComboItem38.FontSize = 12.0!
        Me.ComboItem38.Text = "Sì"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(28, 183)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 19)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "Installazione"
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
        Me.cmbInstallazione.Size = New System.Drawing.Size(320, 29)
        Me.cmbInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbInstallazione.TabIndex = 12
        Me.cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbInstallazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbInstallazione.WatermarkText = "Dov'è installata la centrale?"
        '
        'lblCaldaie
        '
        Me.lblCaldaie.AutoSize = True
        Me.lblCaldaie.Enabled = False
        Me.lblCaldaie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCaldaie.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblCaldaie.Location = New System.Drawing.Point(575, 113)
        Me.lblCaldaie.Name = "lblCaldaie"
        Me.lblCaldaie.Size = New System.Drawing.Size(59, 19)
        Me.lblCaldaie.TabIndex = 75
        Me.lblCaldaie.Text = "Numero"
        '
        'lblNumTerm
        '
        Me.lblNumTerm.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumTerm.AutoSize = True
        Me.lblNumTerm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNumTerm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblNumTerm.Location = New System.Drawing.Point(3, 6)
        Me.lblNumTerm.Name = "lblNumTerm"
        Me.lblNumTerm.Size = New System.Drawing.Size(59, 19)
        Me.lblNumTerm.TabIndex = 76
        Me.lblNumTerm.Text = "Numero"
        Me.lblNumTerm.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(28, 147)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 19)
        Me.Label8.TabIndex = 77
        Me.Label8.Text = "Terminali"
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.Location = New System.Drawing.Point(836, 38)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
        Me.btnScegliGen.Symbol = "58836"
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnScegliGen, "Seleziona il generatore prelevandolo dall'archivio")
        '
        'btnScegliAccumulo
        '
        Me.btnScegliAccumulo.BackColor = System.Drawing.Color.White
        Me.btnScegliAccumulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliAccumulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScegliAccumulo.Location = New System.Drawing.Point(836, 283)
        Me.btnScegliAccumulo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliAccumulo.Name = "btnScegliAccumulo"
        Me.btnScegliAccumulo.Size = New System.Drawing.Size(29, 29)
        Me.btnScegliAccumulo.Symbol = "58836"
        Me.btnScegliAccumulo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliAccumulo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliAccumulo.SymbolSize = 0.0!
        Me.btnScegliAccumulo.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.btnScegliAccumulo, "Selezion un accumulo dall'archivio")
        '
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.Text = "Ventilconvettori o Fancoil "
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
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem31, Me.ComboItem30})
        Me.cmbServizi.Location = New System.Drawing.Point(167, 3)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(663, 29)
        Me.cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        'ComboItem31
        '
        Me.ComboItem31.FontSize = 12.0!
        Me.ComboItem31.Text = "ACS"
        '
        'ComboItem30
        '
        Me.ComboItem30.FontSize = 12.0!
        Me.ComboItem30.Text = "Riscaldamento e ACS"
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
        Me.cmbGeneratore.Location = New System.Drawing.Point(167, 38)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbGeneratore.TabIndex = 1
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona una caldaia dall'archivio"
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
        Me.Label3.Location = New System.Drawing.Point(839, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 21)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "W"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(27, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 19)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Servizi collegati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(575, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 19)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Pompe distribuzione"
        '
        'txtPotenzaPompe
        '
        Me.txtPotenzaPompe.AutoSelectAll = True
        Me.txtPotenzaPompe.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenzaPompe.Border.Class = "TextBoxBorder"
        Me.txtPotenzaPompe.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenzaPompe.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenzaPompe.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaPompe.ForeColor = System.Drawing.Color.Black
        Me.txtPotenzaPompe.Location = New System.Drawing.Point(714, 178)
        Me.txtPotenzaPompe.Name = "txtPotenzaPompe"
        Me.txtPotenzaPompe.PreventEnterBeep = True
        Me.txtPotenzaPompe.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenzaPompe.TabIndex = 13
        Me.txtPotenzaPompe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenzaPompe.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPotenzaPompe.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaPompe.WatermarkText = "Potenza"
        '
        'cmbBAtteria
        '
        Me.cmbBAtteria.AutoItemHeight = False
        Me.cmbBAtteria.DisplayMember = "Text"
        Me.cmbBAtteria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBAtteria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBAtteria.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBAtteria.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbBAtteria.ForeColor = System.Drawing.Color.Black
        Me.cmbBAtteria.FormattingEnabled = True
        Me.cmbBAtteria.ItemHeight = 23
        Me.cmbBAtteria.Items.AddRange(New Object() {Me.ComboItem11, Me.ComboItem10, Me.ComboItem7})
        Me.cmbBAtteria.Location = New System.Drawing.Point(167, 108)
        Me.cmbBAtteria.Name = "cmbBAtteria"
        Me.cmbBAtteria.Size = New System.Drawing.Size(320, 29)
        Me.cmbBAtteria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbBAtteria.TabIndex = 7
        Me.cmbBAtteria.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbBAtteria.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbBAtteria.WatermarkText = "Hai più di una caldaia in batteria?"
        '
        'ComboItem11
        '
        Me.ComboItem11.FontSize = 12.0!
        Me.ComboItem11.Text = "No"
        '
        'ComboItem10
        '
        Me.ComboItem10.FontSize = 12.0!
        Me.ComboItem10.Text = "Sì, in cascata"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Sì, in parallelo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(28, 77)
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
        Me.cmbUI.Location = New System.Drawing.Point(493, 73)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(337, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbUI.TabIndex = 6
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
        'chkValvole
        '
        Me.chkValvole.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkValvole.AutoSize = True
        '
        '
        '
        Me.chkValvole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkValvole.EnableMarkup = False
        Me.chkValvole.FocusCuesEnabled = False
        Me.chkValvole.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkValvole.Location = New System.Drawing.Point(123, 5)
        Me.chkValvole.Name = "chkValvole"
        Me.chkValvole.Size = New System.Drawing.Size(187, 20)
        Me.chkValvole.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkValvole.TabIndex = 1
        Me.chkValvole.Text = "con le valvole termostatiche"
        Me.chkValvole.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'cmbTerminale
        '
        Me.cmbTerminale.AutoItemHeight = False
        Me.cmbTerminale.DisplayMember = "Text"
        Me.cmbTerminale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerminale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerminale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTerminale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTerminale.ForeColor = System.Drawing.Color.Black
        Me.cmbTerminale.FormattingEnabled = True
        Me.cmbTerminale.IntegralHeight = False
        Me.cmbTerminale.ItemHeight = 23
        Me.cmbTerminale.Items.AddRange(New Object() {Me.ComboItem19, Me.ComboItem18, Me.ComboItem20, Me.ComboItem21, Me.ComboItem22, Me.ComboItem23})
        Me.cmbTerminale.Location = New System.Drawing.Point(167, 143)
        Me.cmbTerminale.Name = "cmbTerminale"
        Me.cmbTerminale.Size = New System.Drawing.Size(320, 29)
        Me.cmbTerminale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbTerminale.TabIndex = 9
        Me.cmbTerminale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTerminale.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTerminale.WatermarkText = "Terminali emettitori"
        '
        'ComboItem19
        '
        Me.ComboItem19.FontSize = 12.0!
        Me.ComboItem19.Text = "Radiatori"
        '
        'ComboItem18
        '
        Me.ComboItem18.FontSize = 12.0!
        Me.ComboItem18.Text = "Pannelli radianti"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(28, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 19)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Caldaie in batteria"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.lblNumTerm)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtNumEmettitori)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkValvole)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(574, 142)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(313, 31)
        Me.FlowLayoutPanel1.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(28, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 19)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Generatore"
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
        Me.cmbTACEN.Items.AddRange(New Object() {Me.ComboItem17, Me.ComboItem26})
        Me.cmbTACEN.Location = New System.Drawing.Point(167, 73)
        Me.cmbTACEN.Name = "cmbTACEN"
        Me.cmbTACEN.Size = New System.Drawing.Size(320, 29)
        Me.cmbTACEN.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbTACEN.TabIndex = 5
        Me.cmbTACEN.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTACEN.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTACEN.WatermarkText = "Che tipo di impianto è?"
        '
        'ComboItem17
        '
        Me.ComboItem17.Text = "Centralizzato"
        '
        'ComboItem26
        '
        Me.ComboItem26.Text = "Autonomo"
        '
        'cmbConAccumulo
        '
        Me.cmbConAccumulo.AutoItemHeight = False
        Me.cmbConAccumulo.DisplayMember = "Text"
        Me.cmbConAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConAccumulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbConAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbConAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbConAccumulo.FormattingEnabled = True
        Me.cmbConAccumulo.ItemHeight = 23
        Me.cmbConAccumulo.Items.AddRange(New Object() {Me.ComboItem13, Me.ComboItem28})
        Me.cmbConAccumulo.Location = New System.Drawing.Point(167, 283)
        Me.cmbConAccumulo.Name = "cmbConAccumulo"
        Me.cmbConAccumulo.Size = New System.Drawing.Size(320, 29)
        Me.cmbConAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbConAccumulo.TabIndex = 18
        Me.cmbConAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbConAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbConAccumulo.WatermarkText = "Il generatore è collegato ad un accumulo?"
        '
        'ComboItem13
        '
        Me.ComboItem13.Text = "Senza accumulo"
        '
        'ComboItem28
        '
        Me.ComboItem28.Text = "Con accumulo"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(29, 288)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 19)
        Me.Label16.TabIndex = 135
        Me.Label16.Text = "Accumulo"
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.AutoItemHeight = False
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccumulo.Enabled = False
        Me.cmbAccumulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.ItemHeight = 23
        Me.cmbAccumulo.Location = New System.Drawing.Point(575, 283)
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Size = New System.Drawing.Size(255, 29)
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cmbAccumulo.TabIndex = 19
        Me.cmbAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.WatermarkText = "Seleziona un accumulo"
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
        'ctrWizardImpianti_Biomassa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbConAccumulo)
        Me.Controls.Add(Me.btnScegliAccumulo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbAccumulo)
        Me.Controls.Add(Me.cmbTACEN)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.btnTerm)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtNumCaldaie)
        Me.Controls.Add(Me.btnUI)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.cmbRipartisci)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtRicircolo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbRicircolo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbInstallazione)
        Me.Controls.Add(Me.lblCaldaie)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbServizi)
        Me.Controls.Add(Me.cmbGeneratore)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPotenzaPompe)
        Me.Controls.Add(Me.btnScegliGen)
        Me.Controls.Add(Me.cmbBAtteria)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbUI)
        Me.Controls.Add(Me.cmbTerminale)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Biomassa"
        Me.Size = New System.Drawing.Size(949, 486)
        CType(Me.txtNumCaldaie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnTerm As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents txtNumCaldaie As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents txtNumEmettitori As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbRipartisci As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem21 As DevComponents.Editors.ComboItem
    Friend WithEvents txtRicircolo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbRicircolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblCaldaie As System.Windows.Forms.Label
    Friend WithEvents lblNumTerm As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem30 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPotenzaPompe As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbBAtteria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents chkValvole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTerminale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTACEN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbConAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents btnScegliAccumulo As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
