<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_PDC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizardImpianti_PDC))
        Me.cmbConAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtNumEmettitori = New System.Windows.Forms.NumericUpDown()
        Me.chkValvole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblNumTerm = New System.Windows.Forms.Label()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.ComboItem32 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ComboItem30 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.cmbGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPotenzaPompe = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.cmbTerminale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCostoMetano = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCostoEE = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCostoPDC = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbMantieniTerminali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.ComboItem33 = New DevComponents.Editors.ComboItem()
        Me.cmbAntiLegionella = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.ComboItem37 = New DevComponents.Editors.ComboItem()
        Me.ComboItem38 = New DevComponents.Editors.ComboItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbACSPunta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem39 = New DevComponents.Editors.ComboItem()
        Me.ComboItem40 = New DevComponents.Editors.ComboItem()
        Me.ComboItem41 = New DevComponents.Editors.ComboItem()
        Me.ComboItem42 = New DevComponents.Editors.ComboItem()
        Me.ComboItem43 = New DevComponents.Editors.ComboItem()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbACSSerpentina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnScegliAccumulo = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnScegliGen = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.lblTerminali = New System.Windows.Forms.Label()
        Me.btnTerm = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.btnUI = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.pnlAnalisiEco = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlAnalisiEco.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbConAccumulo
        '
        Me.cmbConAccumulo.AutoItemHeight = False
        Me.cmbConAccumulo.DisplayMember = "Text"
        Me.cmbConAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbConAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbConAccumulo.FormattingEnabled = True
        Me.cmbConAccumulo.ItemHeight = 23
        Me.cmbConAccumulo.Items.AddRange(New Object() {Me.ComboItem17, Me.ComboItem28})
        Me.cmbConAccumulo.Location = New System.Drawing.Point(10, 496)
        Me.cmbConAccumulo.Name = "cmbConAccumulo"
        Me.cmbConAccumulo.Size = New System.Drawing.Size(320, 29)
        Me.cmbConAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbConAccumulo.TabIndex = 166
        Me.cmbConAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbConAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbConAccumulo.WatermarkText = "Il generatore è collegato ad un accumulo?"
        '
        'ComboItem17
        '
        Me.ComboItem17.Text = "Senza accumulo"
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
        Me.Label16.Location = New System.Drawing.Point(6, 474)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 19)
        Me.Label16.TabIndex = 165
        Me.Label16.Text = "Accumulo"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.txtNumEmettitori)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkValvole)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(418, 321)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(248, 31)
        Me.FlowLayoutPanel1.TabIndex = 140
        '
        'txtNumEmettitori
        '
        Me.txtNumEmettitori.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNumEmettitori.AutoSize = True
        Me.txtNumEmettitori.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumEmettitori.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumEmettitori.Location = New System.Drawing.Point(3, 3)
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
        '
        '
        '
        Me.chkValvole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkValvole.EnableMarkup = False
        Me.chkValvole.FocusCuesEnabled = False
        Me.chkValvole.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkValvole.Location = New System.Drawing.Point(58, 5)
        Me.chkValvole.Name = "chkValvole"
        Me.chkValvole.Size = New System.Drawing.Size(187, 20)
        Me.chkValvole.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkValvole.TabIndex = 1
        Me.chkValvole.Text = "con le valvole termostatiche"
        Me.chkValvole.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'lblNumTerm
        '
        Me.lblNumTerm.AutoSize = True
        Me.lblNumTerm.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNumTerm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblNumTerm.Location = New System.Drawing.Point(417, 300)
        Me.lblNumTerm.Name = "lblNumTerm"
        Me.lblNumTerm.Size = New System.Drawing.Size(59, 19)
        Me.lblNumTerm.TabIndex = 76
        Me.lblNumTerm.Text = "Numero"
        Me.lblNumTerm.Visible = False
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
        Me.cmbTipoGeneratore.Items.AddRange(New Object() {Me.ComboItem26, Me.ComboItem32})
        Me.cmbTipoGeneratore.Location = New System.Drawing.Point(10, 90)
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoGeneratore.TabIndex = 131
        Me.cmbTipoGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipoGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoGeneratore.WatermarkText = "Tipo di pompa di calore"
        '
        'ComboItem26
        '
        Me.ComboItem26.Text = "Pompa di calore Aria/Acqua o Acqua/Acqua"
        '
        'ComboItem32
        '
        Me.ComboItem32.Text = "Pompa di calore Aria/Aria o Acqua/Aria"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 358)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 19)
        Me.Label9.TabIndex = 158
        Me.Label9.Text = "Installazione"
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
        Me.cmbInstallazione.Location = New System.Drawing.Point(10, 380)
        Me.cmbInstallazione.Name = "cmbInstallazione"
        Me.cmbInstallazione.Size = New System.Drawing.Size(320, 29)
        Me.cmbInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbInstallazione.TabIndex = 141
        Me.cmbInstallazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(6, 300)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 19)
        Me.Label8.TabIndex = 157
        Me.Label8.Text = "Terminali"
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
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem31, Me.ComboItem30, Me.ComboItem13, Me.ComboItem14, Me.ComboItem15})
        Me.cmbServizi.Location = New System.Drawing.Point(10, 32)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(663, 29)
        Me.cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizi.TabIndex = 130
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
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
        'ComboItem13
        '
        Me.ComboItem13.Text = "Raffrescamento"
        '
        'ComboItem14
        '
        Me.ComboItem14.Text = "Riscaldamento e raffrescamento"
        '
        'ComboItem15
        '
        Me.ComboItem15.Text = "Riscaldamento, ACS e raffrescamento"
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
        Me.cmbGeneratore.Location = New System.Drawing.Point(10, 148)
        Me.cmbGeneratore.Name = "cmbGeneratore"
        Me.cmbGeneratore.Size = New System.Drawing.Size(663, 29)
        Me.cmbGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbGeneratore.TabIndex = 132
        Me.cmbGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbGeneratore.WatermarkText = "Seleziona una PDC dall'archivio"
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
        Me.Label3.Location = New System.Drawing.Point(543, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 21)
        Me.Label3.TabIndex = 153
        Me.Label3.Text = "W"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(6, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 19)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "Generatore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(6, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 19)
        Me.Label4.TabIndex = 150
        Me.Label4.Text = "Tipo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 19)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Servizi collegati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(414, 358)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 19)
        Me.Label1.TabIndex = 149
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
        Me.txtPotenzaPompe.Location = New System.Drawing.Point(418, 380)
        Me.txtPotenzaPompe.Name = "txtPotenzaPompe"
        Me.txtPotenzaPompe.PreventEnterBeep = True
        Me.txtPotenzaPompe.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenzaPompe.TabIndex = 142
        Me.txtPotenzaPompe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenzaPompe.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPotenzaPompe.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaPompe.WatermarkText = "Potenza"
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
        Me.cmbUI.Location = New System.Drawing.Point(10, 206)
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Size = New System.Drawing.Size(663, 29)
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbUI.TabIndex = 134
        Me.cmbUI.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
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
        Me.cmbTerminale.Items.AddRange(New Object() {Me.ComboItem19, Me.ComboItem18, Me.ComboItem20, Me.ComboItem22, Me.ComboItem23})
        Me.cmbTerminale.Location = New System.Drawing.Point(10, 322)
        Me.cmbTerminale.Name = "cmbTerminale"
        Me.cmbTerminale.Size = New System.Drawing.Size(320, 29)
        Me.cmbTerminale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTerminale.TabIndex = 138
        Me.cmbTerminale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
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
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.Text = "Ventilconvettori o Fancoil "
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.Text = "Pannelli radianti e radiatori "
        '
        'ComboItem23
        '
        Me.ComboItem23.Text = "Ventilconvettori e radiatori "
        '
        'txtCostoMetano
        '
        Me.txtCostoMetano.AutoSelectAll = True
        Me.txtCostoMetano.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoMetano.Border.Class = "TextBoxBorder"
        Me.txtCostoMetano.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoMetano.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoMetano.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoMetano.ForeColor = System.Drawing.Color.Black
        Me.txtCostoMetano.Location = New System.Drawing.Point(768, 179)
        Me.txtCostoMetano.Name = "txtCostoMetano"
        Me.txtCostoMetano.PreventEnterBeep = True
        Me.txtCostoMetano.Size = New System.Drawing.Size(116, 29)
        Me.txtCostoMetano.TabIndex = 180
        Me.txtCostoMetano.Text = "0"
        Me.txtCostoMetano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCostoMetano, "Inserisci il costo del combustibile metano per valutare la convenienza economica")
        Me.txtCostoMetano.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCostoMetano.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        '
        'txtCostoEE
        '
        Me.txtCostoEE.AutoSelectAll = True
        Me.txtCostoEE.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoEE.Border.Class = "TextBoxBorder"
        Me.txtCostoEE.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoEE.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoEE.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoEE.ForeColor = System.Drawing.Color.Black
        Me.txtCostoEE.Location = New System.Drawing.Point(768, 121)
        Me.txtCostoEE.Name = "txtCostoEE"
        Me.txtCostoEE.PreventEnterBeep = True
        Me.txtCostoEE.Size = New System.Drawing.Size(116, 29)
        Me.txtCostoEE.TabIndex = 177
        Me.txtCostoEE.Text = "0"
        Me.txtCostoEE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCostoEE, "Inserisci il costo del combustibile energia elettrica per valutare la convenienza" &
        " economica")
        Me.txtCostoEE.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCostoEE.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        '
        'txtCostoPDC
        '
        Me.txtCostoPDC.AutoSelectAll = True
        Me.txtCostoPDC.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCostoPDC.Border.Class = "TextBoxBorder"
        Me.txtCostoPDC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCostoPDC.DisabledBackColor = System.Drawing.Color.White
        Me.txtCostoPDC.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCostoPDC.ForeColor = System.Drawing.Color.Black
        Me.txtCostoPDC.Location = New System.Drawing.Point(767, 63)
        Me.txtCostoPDC.Name = "txtCostoPDC"
        Me.txtCostoPDC.PreventEnterBeep = True
        Me.txtCostoPDC.Size = New System.Drawing.Size(116, 29)
        Me.txtCostoPDC.TabIndex = 174
        Me.txtCostoPDC.Text = "0"
        Me.txtCostoPDC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCostoPDC, "Inserisci il costo del generatore per valutare la convenienza economica")
        Me.txtCostoPDC.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCostoPDC.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(6, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 19)
        Me.Label6.TabIndex = 152
        Me.Label6.Text = "Connessione"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(6, 242)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 19)
        Me.Label7.TabIndex = 168
        Me.Label7.Text = "Intervento"
        '
        'cmbMantieniTerminali
        '
        Me.cmbMantieniTerminali.AutoItemHeight = False
        Me.cmbMantieniTerminali.DisplayMember = "Text"
        Me.cmbMantieniTerminali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMantieniTerminali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMantieniTerminali.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbMantieniTerminali.ForeColor = System.Drawing.Color.Black
        Me.cmbMantieniTerminali.FormattingEnabled = True
        Me.cmbMantieniTerminali.IntegralHeight = False
        Me.cmbMantieniTerminali.ItemHeight = 23
        Me.cmbMantieniTerminali.Items.AddRange(New Object() {Me.ComboItem25, Me.ComboItem33})
        Me.cmbMantieniTerminali.Location = New System.Drawing.Point(10, 264)
        Me.cmbMantieniTerminali.Name = "cmbMantieniTerminali"
        Me.cmbMantieniTerminali.Size = New System.Drawing.Size(320, 29)
        Me.cmbMantieniTerminali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMantieniTerminali.TabIndex = 167
        Me.cmbMantieniTerminali.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbMantieniTerminali.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbMantieniTerminali.WatermarkText = "Mantenere i terminali"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.Text = "Mantengo i terminali esistenti"
        '
        'ComboItem33
        '
        Me.ComboItem33.Text = "Sostituisco i terminali esistenti"
        '
        'cmbAntiLegionella
        '
        Me.cmbAntiLegionella.AutoItemHeight = False
        Me.cmbAntiLegionella.DisplayMember = "Text"
        Me.cmbAntiLegionella.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAntiLegionella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAntiLegionella.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAntiLegionella.ForeColor = System.Drawing.Color.Black
        Me.cmbAntiLegionella.FormattingEnabled = True
        Me.cmbAntiLegionella.ItemHeight = 23
        Me.cmbAntiLegionella.Items.AddRange(New Object() {Me.ComboItem36, Me.ComboItem37, Me.ComboItem38})
        Me.cmbAntiLegionella.Location = New System.Drawing.Point(10, 438)
        Me.cmbAntiLegionella.Name = "cmbAntiLegionella"
        Me.cmbAntiLegionella.Size = New System.Drawing.Size(320, 29)
        Me.cmbAntiLegionella.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAntiLegionella.TabIndex = 170
        Me.cmbAntiLegionella.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbAntiLegionella.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAntiLegionella.WatermarkText = "Programma antilegionella"
        '
        'ComboItem36
        '
        Me.ComboItem36.Text = "Mai"
        '
        'ComboItem37
        '
        Me.ComboItem37.Text = "Una volta alla settimana"
        '
        'ComboItem38
        '
        Me.ComboItem38.Text = "Tutti i giorni"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(6, 416)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 19)
        Me.Label10.TabIndex = 169
        Me.Label10.Text = "Antilegionella"
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.AutoItemHeight = False
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccumulo.Enabled = False
        Me.cmbAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.ItemHeight = 23
        Me.cmbAccumulo.Location = New System.Drawing.Point(418, 496)
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Size = New System.Drawing.Size(255, 29)
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAccumulo.TabIndex = 171
        Me.cmbAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbAccumulo.WatermarkText = "Seleziona un accumulo"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.cmbACSPunta)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.cmbACSSerpentina)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtCostoMetano)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtCostoEE)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtCostoPDC)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.lblNumTerm)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbTerminale)
        Me.Panel1.Controls.Add(Me.btnScegliAccumulo)
        Me.Panel1.Controls.Add(Me.cmbUI)
        Me.Panel1.Controls.Add(Me.cmbAccumulo)
        Me.Panel1.Controls.Add(Me.btnScegliGen)
        Me.Panel1.Controls.Add(Me.cmbAntiLegionella)
        Me.Panel1.Controls.Add(Me.txtPotenzaPompe)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblTerminali)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmbMantieniTerminali)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmbConAccumulo)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.cmbGeneratore)
        Me.Panel1.Controls.Add(Me.cmbTipoGeneratore)
        Me.Panel1.Controls.Add(Me.cmbServizi)
        Me.Panel1.Controls.Add(Me.btnTerm)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.btnUI)
        Me.Panel1.Controls.Add(Me.cmbInstallazione)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.pnlAnalisiEco)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1039, 774)
        Me.Panel1.TabIndex = 174
        '
        'cmbACSPunta
        '
        Me.cmbACSPunta.AutoItemHeight = False
        Me.cmbACSPunta.DisplayMember = "Text"
        Me.cmbACSPunta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbACSPunta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACSPunta.Enabled = False
        Me.cmbACSPunta.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbACSPunta.ForeColor = System.Drawing.Color.Black
        Me.cmbACSPunta.FormattingEnabled = True
        Me.cmbACSPunta.ItemHeight = 23
        Me.cmbACSPunta.Items.AddRange(New Object() {Me.ComboItem39, Me.ComboItem40, Me.ComboItem41, Me.ComboItem42, Me.ComboItem43})
        Me.cmbACSPunta.Location = New System.Drawing.Point(10, 620)
        Me.cmbACSPunta.Name = "cmbACSPunta"
        Me.cmbACSPunta.Size = New System.Drawing.Size(320, 29)
        Me.cmbACSPunta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbACSPunta.TabIndex = 187
        Me.cmbACSPunta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbACSPunta.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbACSPunta.WatermarkText = "Ora di punta dell'uso di ACS"
        '
        'ComboItem39
        '
        Me.ComboItem39.Text = "5"
        '
        'ComboItem40
        '
        Me.ComboItem40.Text = "6"
        '
        'ComboItem41
        '
        Me.ComboItem41.Text = "7"
        '
        'ComboItem42
        '
        Me.ComboItem42.Text = "8"
        '
        'ComboItem43
        '
        Me.ComboItem43.Text = "9"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(6, 598)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(87, 19)
        Me.Label20.TabIndex = 186
        Me.Label20.Text = "Ora di punta"
        '
        'cmbACSSerpentina
        '
        Me.cmbACSSerpentina.AutoItemHeight = False
        Me.cmbACSSerpentina.DisplayMember = "Text"
        Me.cmbACSSerpentina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbACSSerpentina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACSSerpentina.Enabled = False
        Me.cmbACSSerpentina.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbACSSerpentina.ForeColor = System.Drawing.Color.Black
        Me.cmbACSSerpentina.FormattingEnabled = True
        Me.cmbACSSerpentina.ItemHeight = 23
        Me.cmbACSSerpentina.Items.AddRange(New Object() {Me.ComboItem11, Me.ComboItem24})
        Me.cmbACSSerpentina.Location = New System.Drawing.Point(10, 557)
        Me.cmbACSSerpentina.Name = "cmbACSSerpentina"
        Me.cmbACSSerpentina.Size = New System.Drawing.Size(320, 29)
        Me.cmbACSSerpentina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbACSSerpentina.TabIndex = 185
        Me.cmbACSSerpentina.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbACSSerpentina.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbACSSerpentina.WatermarkText = "Materiale della serpentina"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "Tubi in ferro"
        '
        'ComboItem24
        '
        Me.ComboItem24.Text = "Tubi in rame"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(6, 535)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 19)
        Me.Label19.TabIndex = 184
        Me.Label19.Text = "Serpentina"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(764, 157)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 19)
        Me.Label17.TabIndex = 181
        Me.Label17.Text = "Costo del metano"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(893, 183)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 21)
        Me.Label18.TabIndex = 182
        Me.Label18.Text = "€/m³"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(764, 99)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 19)
        Me.Label14.TabIndex = 178
        Me.Label14.Text = "Costo dell'energia elettrica"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(893, 125)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 21)
        Me.Label15.TabIndex = 179
        Me.Label15.Text = "€/kWh"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(763, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(179, 19)
        Me.Label11.TabIndex = 175
        Me.Label11.Text = "Costo della pompa di calore"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(892, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(19, 21)
        Me.Label12.TabIndex = 176
        Me.Label12.Text = "€"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(763, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(171, 25)
        Me.Label13.TabIndex = 173
        Me.Label13.Text = "Analisi economica"
        '
        'btnScegliAccumulo
        '
        Me.btnScegliAccumulo.BackColor = System.Drawing.Color.White
        Me.btnScegliAccumulo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliAccumulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnScegliAccumulo.Location = New System.Drawing.Point(679, 496)
        Me.btnScegliAccumulo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliAccumulo.Name = "btnScegliAccumulo"
        Me.btnScegliAccumulo.Size = New System.Drawing.Size(29, 29)
        Me.btnScegliAccumulo.Symbol = "58836"
        Me.btnScegliAccumulo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliAccumulo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliAccumulo.SymbolSize = 0.0!
        Me.btnScegliAccumulo.TabIndex = 172
        '
        'btnScegliGen
        '
        Me.btnScegliGen.BackColor = System.Drawing.Color.White
        Me.btnScegliGen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScegliGen.Location = New System.Drawing.Point(679, 148)
        Me.btnScegliGen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnScegliGen.Name = "btnScegliGen"
        Me.btnScegliGen.Size = New System.Drawing.Size(30, 29)
        Me.btnScegliGen.Symbol = "58836"
        Me.btnScegliGen.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnScegliGen.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScegliGen.SymbolSize = 0.0!
        Me.btnScegliGen.TabIndex = 133
        '
        'lblTerminali
        '
        Me.lblTerminali.AutoSize = True
        Me.lblTerminali.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.lblTerminali.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblTerminali.Location = New System.Drawing.Point(336, 269)
        Me.lblTerminali.Name = "lblTerminali"
        Me.lblTerminali.Size = New System.Drawing.Size(350, 19)
        Me.lblTerminali.TabIndex = 149
        Me.lblTerminali.Text = "Nel menù terminali dovrai inserire i terminali esistenti"
        '
        'btnTerm
        '
        Me.btnTerm.BackColor = System.Drawing.Color.White
        Me.btnTerm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTerm.Location = New System.Drawing.Point(336, 322)
        Me.btnTerm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTerm.Name = "btnTerm"
        Me.btnTerm.Size = New System.Drawing.Size(30, 29)
        Me.btnTerm.Symbol = "58836"
        Me.btnTerm.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTerm.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTerm.SymbolSize = 0.0!
        Me.btnTerm.TabIndex = 139
        Me.btnTerm.Visible = False
        '
        'btnUI
        '
        Me.btnUI.BackColor = System.Drawing.Color.White
        Me.btnUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUI.Location = New System.Drawing.Point(679, 206)
        Me.btnUI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUI.Name = "btnUI"
        Me.btnUI.Size = New System.Drawing.Size(30, 29)
        Me.btnUI.Symbol = "58836"
        Me.btnUI.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUI.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnUI.SymbolSize = 0.0!
        Me.btnUI.TabIndex = 135
        '
        'pnlAnalisiEco
        '
        Me.pnlAnalisiEco.Controls.Add(Me.Label21)
        Me.pnlAnalisiEco.Location = New System.Drawing.Point(739, 3)
        Me.pnlAnalisiEco.Name = "pnlAnalisiEco"
        Me.pnlAnalisiEco.Size = New System.Drawing.Size(277, 331)
        Me.pnlAnalisiEco.TabIndex = 183
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(29, 230)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(231, 86)
        Me.Label21.TabIndex = 176
        Me.Label21.Text = resources.GetString("Label21.Text")
        '
        'ctrWizardImpianti_PDC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_PDC"
        Me.Size = New System.Drawing.Size(1039, 774)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.txtNumEmettitori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlAnalisiEco.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmbConAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents Label16 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents lblNumTerm As Label
    Friend WithEvents txtNumEmettitori As NumericUpDown
    Friend WithEvents chkValvole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem32 As DevComponents.Editors.ComboItem
    Friend WithEvents btnTerm As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents btnUI As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem30 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPotenzaPompe As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnScegliGen As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTerminale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ArchivioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiungiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbMantieniTerminali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem33 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbAntiLegionella As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem37 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem38 As DevComponents.Editors.ComboItem
    Friend WithEvents Label10 As Label
    Friend WithEvents btnScegliAccumulo As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents txtCostoMetano As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtCostoEE As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtCostoPDC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents pnlAnalisiEco As Panel
    Friend WithEvents cmbACSPunta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label20 As Label
    Friend WithEvents cmbACSSerpentina As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents Label19 As Label
    Friend WithEvents ComboItem39 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem40 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem41 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem42 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem43 As DevComponents.Editors.ComboItem
    Friend WithEvents Label21 As Label
    Friend WithEvents lblTerminali As Label
End Class
