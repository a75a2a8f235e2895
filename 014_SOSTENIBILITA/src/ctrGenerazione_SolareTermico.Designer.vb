<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGenerazione_SolareTermico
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbStato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.cmbRegCir = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.cmbRegACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem21 = New DevComponents.Editors.ComboItem()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.CtrNoSelezione1 = New ctrNoSelezione()
        Me.cmbFile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBeta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGamma = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelInclinazione = New System.Windows.Forms.Panel()
        Me.chkOrientamento = New System.Windows.Forms.CheckBox()
        Me.PanelInclinazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbStato
        '
        Me.cmbStato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStato.AutoItemHeight = False
        Me.cmbStato.DisplayMember = "Text"
        Me.cmbStato.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStato.DropDownWidth = 400
        Me.cmbStato.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.ForeColor = System.Drawing.Color.Black
        Me.cmbStato.FormattingEnabled = True
        Me.cmbStato.IntegralHeight = False
        Me.cmbStato.ItemHeight = 23
        Me.cmbStato.Items.AddRange(New Object() {Me.ComboItem34, Me.ComboItem35, Me.ComboItem36})
        Me.cmbStato.Location = New System.Drawing.Point(23, 118)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(322, 29)
        Me.cmbStato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStato.TabIndex = 2
        Me.cmbStato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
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
        Me.cmbTipologia.DropDownWidth = 400
        Me.cmbTipologia.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.IntegralHeight = False
        Me.cmbTipologia.ItemHeight = 23
        Me.cmbTipologia.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8})
        Me.cmbTipologia.Location = New System.Drawing.Point(23, 71)
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Size = New System.Drawing.Size(322, 29)
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipologia.TabIndex = 1
        Me.cmbTipologia.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbTipologia.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipologia.WatermarkText = "Con quale tecnologia è costruito?"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem5.Text = "Collettore piano vetrato"
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem6.Text = "Collettore a tubi sottovuoto con assorbitore piano"
        '
        'ComboItem7
        '
        Me.ComboItem7.FontSize = 12.0!
        Me.ComboItem7.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem7.Text = "Collettore a tubi sottovuoto con assorbitore circolare"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem8.Text = "Collettore piano non vetrato"
        '
        'txtNome
        '
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.AutoSelectAll = True
        Me.txtNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(21, 24)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(322, 29)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome del pannello"
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAccumulo.AutoItemHeight = False
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccumulo.DropDownWidth = 400
        Me.cmbAccumulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.IntegralHeight = False
        Me.cmbAccumulo.ItemHeight = 23
        Me.cmbAccumulo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem12})
        Me.cmbAccumulo.Location = New System.Drawing.Point(21, 212)
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Size = New System.Drawing.Size(322, 29)
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAccumulo.TabIndex = 4
        Me.cmbAccumulo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbAccumulo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbAccumulo.WatermarkText = "Ha un serbatoio di accumulo?"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.Text = "Serbatoio ad intercapedine" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.Text = "Serbatoio a semplice serpentino"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem3.Text = "Serbatoio a doppio serpentino"
        '
        'ComboItem12
        '
        Me.ComboItem12.FontSize = 12.0!
        Me.ComboItem12.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem12.Text = "Serbatoio tank in tank"
        '
        'cmbRegCir
        '
        Me.cmbRegCir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRegCir.AutoItemHeight = False
        Me.cmbRegCir.DisplayMember = "Text"
        Me.cmbRegCir.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegCir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegCir.DropDownWidth = 450
        Me.cmbRegCir.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRegCir.ForeColor = System.Drawing.Color.Black
        Me.cmbRegCir.FormattingEnabled = True
        Me.cmbRegCir.IntegralHeight = False
        Me.cmbRegCir.ItemHeight = 23
        Me.cmbRegCir.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem13, Me.ComboItem14, Me.ComboItem18, Me.ComboItem19})
        Me.cmbRegCir.Location = New System.Drawing.Point(21, 259)
        Me.cmbRegCir.Name = "cmbRegCir"
        Me.cmbRegCir.Size = New System.Drawing.Size(322, 29)
        Me.cmbRegCir.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRegCir.TabIndex = 5
        Me.cmbRegCir.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbRegCir.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRegCir.WatermarkText = "Come è regolato il circuito?"
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem4.Text = "Termostato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComboItem13
        '
        Me.ComboItem13.FontSize = 12.0!
        Me.ComboItem13.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem13.Text = "Termoregolatore differenziale"
        '
        'ComboItem14
        '
        Me.ComboItem14.FontSize = 12.0!
        Me.ComboItem14.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem14.Text = "Termoregolatore differenziale e valvola di by-pass modulante"
        '
        'ComboItem18
        '
        Me.ComboItem18.FontSize = 12.0!
        Me.ComboItem18.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem18.Text = "Termoregolatore differenziale e scambiatore di calore esterno"
        '
        'ComboItem19
        '
        Me.ComboItem19.FontSize = 12.0!
        Me.ComboItem19.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem19.Text = "Termoregolatore differenziale e doppio serbatoio d'accumulo"
        '
        'cmbRegACS
        '
        Me.cmbRegACS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRegACS.AutoItemHeight = False
        Me.cmbRegACS.DisplayMember = "Text"
        Me.cmbRegACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegACS.DropDownWidth = 450
        Me.cmbRegACS.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRegACS.ForeColor = System.Drawing.Color.Black
        Me.cmbRegACS.FormattingEnabled = True
        Me.cmbRegACS.IntegralHeight = False
        Me.cmbRegACS.ItemHeight = 23
        Me.cmbRegACS.Items.AddRange(New Object() {Me.ComboItem15, Me.ComboItem16, Me.ComboItem17, Me.ComboItem20, Me.ComboItem21, Me.ComboItem22, Me.ComboItem23, Me.ComboItem24})
        Me.cmbRegACS.Location = New System.Drawing.Point(21, 306)
        Me.cmbRegACS.Name = "cmbRegACS"
        Me.cmbRegACS.Size = New System.Drawing.Size(322, 29)
        Me.cmbRegACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRegACS.TabIndex = 6
        Me.cmbRegACS.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbRegACS.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbRegACS.WatermarkText = "Come è regolata l'acqua calda sanitaria?"
        '
        'ComboItem15
        '
        Me.ComboItem15.FontSize = 12.0!
        Me.ComboItem15.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem15.Text = "Valvola deviatrice e caldaia murale"
        '
        'ComboItem16
        '
        Me.ComboItem16.FontSize = 12.0!
        Me.ComboItem16.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem16.Text = "Valvola deviatrice e caldaia a terra con accumulo"
        '
        'ComboItem17
        '
        Me.ComboItem17.FontSize = 12.0!
        Me.ComboItem17.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem17.Text = "Riscaldamento integrativo nel serbatio d'accumulo"
        '
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem20.Text = "Doppio bollitore e valvola deviatrice"
        '
        'ComboItem21
        '
        Me.ComboItem21.FontSize = 12.0!
        Me.ComboItem21.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem21.Text = "Centralizzata con distribuzione a caldaie di impianti autonomi"
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem22.Text = "Per serbatoio d'accumulo tipo tank in tank"
        '
        'ComboItem23
        '
        Me.ComboItem23.FontSize = 12.0!
        Me.ComboItem23.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem23.Text = "Per 2 serbatoi d'accumulo con valvola deviatrice"
        '
        'ComboItem24
        '
        Me.ComboItem24.FontSize = 12.0!
        Me.ComboItem24.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem24.Text = "Per 2 serbatoi d'accumulo con scambiatore di calore"
        '
        'cmbServizi
        '
        Me.cmbServizi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbServizi.AutoItemHeight = False
        Me.cmbServizi.DisplayMember = "Text"
        Me.cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizi.DropDownWidth = 400
        Me.cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbServizi.ForeColor = System.Drawing.Color.Black
        Me.cmbServizi.FormattingEnabled = True
        Me.cmbServizi.IntegralHeight = False
        Me.cmbServizi.ItemHeight = 23
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10, Me.ComboItem11})
        Me.cmbServizi.Location = New System.Drawing.Point(21, 165)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(322, 29)
        Me.cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizi.TabIndex = 3
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbServizi.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbServizi.WatermarkText = "Per cosa viene usato l'impianto?"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem9.Text = "Riscaldamento" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComboItem10
        '
        Me.ComboItem10.FontSize = 12.0!
        Me.ComboItem10.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem10.Text = "Acqua calda sanitaria"
        '
        'ComboItem11
        '
        Me.ComboItem11.FontSize = 12.0!
        Me.ComboItem11.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem11.Text = "Riscaldamento + Acqua calda sanitaria"
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(152, 549)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(157, 33)
        Me.CtrNoSelezione1.TabIndex = 30
        Me.CtrNoSelezione1.Visible = False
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
        Me.cmbFile.Location = New System.Drawing.Point(21, 368)
        Me.cmbFile.Name = "cmbFile"
        Me.cmbFile.Size = New System.Drawing.Size(148, 29)
        Me.cmbFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbFile.TabIndex = 7
        Me.cmbFile.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.cmbFile.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbFile.WatermarkText = "Numero di file"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(20, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Numero di file"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(18, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Inclinazione"
        '
        'txtBeta
        '
        Me.txtBeta.AutoSelectAll = True
        Me.txtBeta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtBeta.Border.Class = "TextBoxBorder"
        Me.txtBeta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBeta.DisabledBackColor = System.Drawing.Color.White
        Me.txtBeta.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtBeta.ForeColor = System.Drawing.Color.Black
        Me.txtBeta.Location = New System.Drawing.Point(21, 16)
        Me.txtBeta.Name = "txtBeta"
        Me.txtBeta.PreventEnterBeep = True
        Me.txtBeta.Size = New System.Drawing.Size(116, 29)
        Me.txtBeta.TabIndex = 44
        Me.txtBeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBeta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtBeta.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtBeta.WatermarkText = "angolo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(18, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Orientamento"
        '
        'txtGamma
        '
        Me.txtGamma.AutoSelectAll = True
        Me.txtGamma.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtGamma.Border.Class = "TextBoxBorder"
        Me.txtGamma.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtGamma.DisabledBackColor = System.Drawing.Color.White
        Me.txtGamma.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtGamma.ForeColor = System.Drawing.Color.Black
        Me.txtGamma.Location = New System.Drawing.Point(21, 78)
        Me.txtGamma.Name = "txtGamma"
        Me.txtGamma.PreventEnterBeep = True
        Me.txtGamma.Size = New System.Drawing.Size(116, 29)
        Me.txtGamma.TabIndex = 47
        Me.txtGamma.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGamma.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtGamma.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtGamma.WatermarkText = "angolo"
        '
        'PanelInclinazione
        '
        Me.PanelInclinazione.Controls.Add(Me.Label5)
        Me.PanelInclinazione.Controls.Add(Me.txtGamma)
        Me.PanelInclinazione.Controls.Add(Me.Label1)
        Me.PanelInclinazione.Controls.Add(Me.txtBeta)
        Me.PanelInclinazione.Location = New System.Drawing.Point(0, 457)
        Me.PanelInclinazione.Name = "PanelInclinazione"
        Me.PanelInclinazione.Size = New System.Drawing.Size(285, 118)
        Me.PanelInclinazione.TabIndex = 49
        Me.PanelInclinazione.Visible = False
        '
        'chkOrientamento
        '
        Me.chkOrientamento.AutoSize = True
        Me.chkOrientamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkOrientamento.Location = New System.Drawing.Point(23, 417)
        Me.chkOrientamento.Name = "chkOrientamento"
        Me.chkOrientamento.Size = New System.Drawing.Size(247, 23)
        Me.chkOrientamento.TabIndex = 49
        Me.chkOrientamento.Text = "Orientamento e inclinazioni manuali"
        Me.chkOrientamento.UseVisualStyleBackColor = True
        '
        'ctrGenerazione_SolareTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkOrientamento)
        Me.Controls.Add(Me.PanelInclinazione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Controls.Add(Me.cmbFile)
        Me.Controls.Add(Me.cmbRegACS)
        Me.Controls.Add(Me.cmbRegCir)
        Me.Controls.Add(Me.cmbAccumulo)
        Me.Controls.Add(Me.cmbServizi)
        Me.Controls.Add(Me.cmbStato)
        Me.Controls.Add(Me.cmbTipologia)
        Me.Controls.Add(Me.txtNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrGenerazione_SolareTermico"
        Me.Size = New System.Drawing.Size(385, 638)
        Me.PanelInclinazione.ResumeLayout(False)
        Me.PanelInclinazione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbStato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbRegCir As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbRegACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem21 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents CtrNoSelezione1 As SOSTENIBILITA.ctrNoSelezione
    Friend WithEvents cmbFile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBeta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGamma As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelInclinazione As System.Windows.Forms.Panel
    Friend WithEvents chkOrientamento As System.Windows.Forms.CheckBox

End Class
