<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGenerazione_Fotovoltaico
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
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.cmbFile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.cmbStato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.cmbConnessione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbVentilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBatterie = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCapacita = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGamma = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBeta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelInclinazione = New System.Windows.Forms.Panel()
        Me.chkOrientamento = New System.Windows.Forms.CheckBox()
        Me.CtrNoSelezione1 = New SOSTENIBILITA.ctrNoSelezione()
        Me.PanelInclinazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboItem14
        '
        Me.ComboItem14.FontSize = 12.0!
        Me.ComboItem14.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem14.Text = "Moduli molto ventilati o con ventilazione forzata"
        '
        'cmbFile
        '
        Me.cmbFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFile.AutoItemHeight = False
        Me.cmbFile.DisplayMember = "Text"
        Me.cmbFile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFile.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbFile.ForeColor = System.Drawing.Color.Black
        Me.cmbFile.FormattingEnabled = True
        Me.cmbFile.IntegralHeight = False
        Me.cmbFile.ItemHeight = 23
        Me.cmbFile.Location = New System.Drawing.Point(21, 279)
        Me.cmbFile.Name = "cmbFile"
        Me.cmbFile.Size = New System.Drawing.Size(143, 29)
        Me.cmbFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbFile.TabIndex = 5
        Me.cmbFile.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbFile.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbFile.WatermarkText = "Numero di file"
        '
        'ComboItem13
        '
        Me.ComboItem13.FontSize = 12.0!
        Me.ComboItem13.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem13.Text = "Moduli moderatamente ventilati"
        '
        'cmbStato
        '
        Me.cmbStato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStato.AutoItemHeight = False
        Me.cmbStato.DisplayMember = "Text"
        Me.cmbStato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStato.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.ForeColor = System.Drawing.Color.Black
        Me.cmbStato.FormattingEnabled = True
        Me.cmbStato.IntegralHeight = False
        Me.cmbStato.ItemHeight = 23
        Me.cmbStato.Items.AddRange(New Object() {Me.ComboItem34, Me.ComboItem35, Me.ComboItem36})
        Me.cmbStato.Location = New System.Drawing.Point(21, 120)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(457, 29)
        Me.cmbStato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbStato.TabIndex = 2
        Me.cmbStato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbStato.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.WatermarkText = "E' un nuovo elemento o era già presente?"
        '
        'ComboItem34
        '
        Me.ComboItem34.FontSize = 12.0!
        Me.ComboItem34.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem34.Text = "Esistente"
        '
        'ComboItem35
        '
        Me.ComboItem35.FontSize = 12.0!
        Me.ComboItem35.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem35.Text = "Nuovo"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem36.Text = "Esistente e mantenuto"
        '
        'cmbTipologia
        '
        Me.cmbTipologia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipologia.AutoItemHeight = False
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.IntegralHeight = False
        Me.cmbTipologia.ItemHeight = 23
        Me.cmbTipologia.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem25})
        Me.cmbTipologia.Location = New System.Drawing.Point(21, 72)
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Size = New System.Drawing.Size(457, 29)
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbTipologia.TabIndex = 1
        Me.cmbTipologia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipologia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.WatermarkText = "Con quale tecnologia è costruito?"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem9.Text = "Silicio monocristallino"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem5.Text = "Silicio policristallino"
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem6.Text = "Film sottile di silicio amorfo"
        '
        'ComboItem7
        '
        Me.ComboItem7.FontSize = 12.0!
        Me.ComboItem7.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem7.Text = "Altri strati di film sottile"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem8.Text = "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem25.Text = "Film sottile di telluro di cadmio (CdTe)"
        '
        'cmbConnessione
        '
        Me.cmbConnessione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbConnessione.AutoItemHeight = False
        Me.cmbConnessione.DisplayMember = "Text"
        Me.cmbConnessione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConnessione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConnessione.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbConnessione.ForeColor = System.Drawing.Color.Black
        Me.cmbConnessione.FormattingEnabled = True
        Me.cmbConnessione.IntegralHeight = False
        Me.cmbConnessione.ItemHeight = 23
        Me.cmbConnessione.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbConnessione.Location = New System.Drawing.Point(21, 216)
        Me.cmbConnessione.Name = "cmbConnessione"
        Me.cmbConnessione.Size = New System.Drawing.Size(457, 29)
        Me.cmbConnessione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbConnessione.TabIndex = 3
        Me.cmbConnessione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbConnessione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbConnessione.WatermarkText = "Come'è connesso alla rete elettrica?"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.Text = "Isolato"
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.Text = "Connesso alla rete"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem3.Text = "Connesso alla rete con batteria di accumulo"
        '
        'txtNome
        '
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtNome.AutoSelectAll = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(21, 24)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(457, 29)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome del pannello"
        '
        'cmbVentilazione
        '
        Me.cmbVentilazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVentilazione.AutoItemHeight = False
        Me.cmbVentilazione.DisplayMember = "Text"
        Me.cmbVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVentilazione.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbVentilazione.FormattingEnabled = True
        Me.cmbVentilazione.IntegralHeight = False
        Me.cmbVentilazione.ItemHeight = 23
        Me.cmbVentilazione.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem13, Me.ComboItem14})
        Me.cmbVentilazione.Location = New System.Drawing.Point(21, 168)
        Me.cmbVentilazione.Name = "cmbVentilazione"
        Me.cmbVentilazione.Size = New System.Drawing.Size(457, 29)
        Me.cmbVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbVentilazione.TabIndex = 4
        Me.cmbVentilazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbVentilazione.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbVentilazione.WatermarkText = "Com'è ventilato?"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem4.Text = "Moduli non ventilati"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(21, 388)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Numero"
        '
        'txtBatterie
        '
        '
        '
        '
        Me.txtBatterie.AutoSelectAll = True
        Me.txtBatterie.BackColor = System.Drawing.Color.White
        Me.txtBatterie.Border.Class = "TextBoxBorder"
        Me.txtBatterie.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBatterie.DisabledBackColor = System.Drawing.Color.White
        Me.txtBatterie.Enabled = False
        Me.txtBatterie.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtBatterie.ForeColor = System.Drawing.Color.Black
        Me.txtBatterie.Location = New System.Drawing.Point(21, 404)
        Me.txtBatterie.Name = "txtBatterie"
        Me.txtBatterie.PreventEnterBeep = True
        Me.txtBatterie.Size = New System.Drawing.Size(116, 29)
        Me.txtBatterie.TabIndex = 7
        Me.txtBatterie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBatterie.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtBatterie.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtBatterie.WatermarkText = "Batterie"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(143, 342)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 21)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "kWh"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 322)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Capacità batteria"
        '
        'txtCapacita
        '
        '
        '
        '
        Me.txtCapacita.AutoSelectAll = True
        Me.txtCapacita.BackColor = System.Drawing.Color.White
        Me.txtCapacita.Border.Class = "TextBoxBorder"
        Me.txtCapacita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCapacita.DisabledBackColor = System.Drawing.Color.White
        Me.txtCapacita.Enabled = False
        Me.txtCapacita.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCapacita.ForeColor = System.Drawing.Color.Black
        Me.txtCapacita.Location = New System.Drawing.Point(21, 338)
        Me.txtCapacita.Name = "txtCapacita"
        Me.txtCapacita.PreventEnterBeep = True
        Me.txtCapacita.Size = New System.Drawing.Size(116, 29)
        Me.txtCapacita.TabIndex = 6
        Me.txtCapacita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCapacita.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCapacita.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCapacita.WatermarkText = "Capacità"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(21, 263)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Numero di file"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(18, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Orientamento"
        '
        'txtGamma
        '
        '
        '
        '
        Me.txtGamma.AutoSelectAll = True
        Me.txtGamma.BackColor = System.Drawing.Color.White
        Me.txtGamma.Border.Class = "TextBoxBorder"
        Me.txtGamma.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtGamma.DisabledBackColor = System.Drawing.Color.White
        Me.txtGamma.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtGamma.ForeColor = System.Drawing.Color.Black
        Me.txtGamma.Location = New System.Drawing.Point(21, 91)
        Me.txtGamma.Name = "txtGamma"
        Me.txtGamma.PreventEnterBeep = True
        Me.txtGamma.Size = New System.Drawing.Size(116, 29)
        Me.txtGamma.TabIndex = 51
        Me.txtGamma.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGamma.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtGamma.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtGamma.WatermarkText = "angolo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(18, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Inclinazione"
        '
        'txtBeta
        '
        '
        '
        '
        Me.txtBeta.AutoSelectAll = True
        Me.txtBeta.BackColor = System.Drawing.Color.White
        Me.txtBeta.Border.Class = "TextBoxBorder"
        Me.txtBeta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBeta.DisabledBackColor = System.Drawing.Color.White
        Me.txtBeta.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtBeta.ForeColor = System.Drawing.Color.Black
        Me.txtBeta.Location = New System.Drawing.Point(21, 29)
        Me.txtBeta.Name = "txtBeta"
        Me.txtBeta.PreventEnterBeep = True
        Me.txtBeta.Size = New System.Drawing.Size(116, 29)
        Me.txtBeta.TabIndex = 49
        Me.txtBeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBeta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtBeta.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtBeta.WatermarkText = "angolo"
        '
        'PanelInclinazione
        '
        Me.PanelInclinazione.Controls.Add(Me.Label5)
        Me.PanelInclinazione.Controls.Add(Me.txtGamma)
        Me.PanelInclinazione.Controls.Add(Me.Label6)
        Me.PanelInclinazione.Controls.Add(Me.txtBeta)
        Me.PanelInclinazione.Location = New System.Drawing.Point(0, 488)
        Me.PanelInclinazione.Name = "PanelInclinazione"
        Me.PanelInclinazione.Size = New System.Drawing.Size(247, 138)
        Me.PanelInclinazione.TabIndex = 53
        Me.PanelInclinazione.Visible = False
        '
        'chkOrientamento
        '
        Me.chkOrientamento.AutoSize = True
        Me.chkOrientamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkOrientamento.Location = New System.Drawing.Point(24, 454)
        Me.chkOrientamento.Name = "chkOrientamento"
        Me.chkOrientamento.Size = New System.Drawing.Size(247, 23)
        Me.chkOrientamento.TabIndex = 54
        Me.chkOrientamento.Text = "Orientamento e inclinazioni manuali"
        Me.chkOrientamento.UseVisualStyleBackColor = True
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(186, 593)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(157, 33)
        Me.CtrNoSelezione1.TabIndex = 39
        Me.CtrNoSelezione1.Visible = False
        '
        'ctrGenerazione_Fotovoltaico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkOrientamento)
        Me.Controls.Add(Me.PanelInclinazione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtBatterie)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCapacita)
        Me.Controls.Add(Me.cmbFile)
        Me.Controls.Add(Me.cmbStato)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.cmbConnessione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Controls.Add(Me.cmbVentilazione)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrGenerazione_Fotovoltaico"
        Me.Size = New System.Drawing.Size(511, 699)
        Me.PanelInclinazione.ResumeLayout(False)
        Me.PanelInclinazione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbFile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbStato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbConnessione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrNoSelezione1 As SOSTENIBILITA.ctrNoSelezione
    Friend WithEvents cmbVentilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBatterie As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCapacita As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGamma As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtBeta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelInclinazione As System.Windows.Forms.Panel
    Friend WithEvents chkOrientamento As System.Windows.Forms.CheckBox

End Class
