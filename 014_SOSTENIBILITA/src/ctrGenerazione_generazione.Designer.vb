<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGenerazione_generazione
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
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPotenza = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTerminale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkValvole = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem28 = New DevComponents.Editors.ComboItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCOP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTipoTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.cmbTipoSonda = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem21 = New DevComponents.Editors.ComboItem()
        Me.ComboItem22 = New DevComponents.Editors.ComboItem()
        Me.ComboItem23 = New DevComponents.Editors.ComboItem()
        Me.ComboItem24 = New DevComponents.Editors.ComboItem()
        Me.ComboItem25 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.ComboItem27 = New DevComponents.Editors.ComboItem()
        Me.PanelPDC = New System.Windows.Forms.Panel()
        Me.PanelPDC_AltriDati = New System.Windows.Forms.Panel()
        Me.PanelGEO = New System.Windows.Forms.Panel()
        Me.PanelPDCEER = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEER = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPotenzaFreddo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelPDCCOP = New System.Windows.Forms.Panel()
        Me.cmbStato = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem34 = New DevComponents.Editors.ComboItem()
        Me.ComboItem35 = New DevComponents.Editors.ComboItem()
        Me.ComboItem36 = New DevComponents.Editors.ComboItem()
        Me.cmbServizi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem29 = New DevComponents.Editors.ComboItem()
        Me.ComboItem30 = New DevComponents.Editors.ComboItem()
        Me.ComboItem31 = New DevComponents.Editors.ComboItem()
        Me.ComboItem32 = New DevComponents.Editors.ComboItem()
        Me.ComboItem33 = New DevComponents.Editors.ComboItem()
        Me.ComboItem37 = New DevComponents.Editors.ComboItem()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelPotenza = New System.Windows.Forms.Panel()
        Me.PanelTerminale = New System.Windows.Forms.Panel()
        Me.lblwarning = New System.Windows.Forms.Label()
        Me.CtrNoSelezione1 = New ctrNoSelezione()
        Me.PanelPDC.SuspendLayout()
        Me.PanelPDC_AltriDati.SuspendLayout()
        Me.PanelGEO.SuspendLayout()
        Me.PanelPDCEER.SuspendLayout()
        Me.PanelPDCCOP.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelPotenza.SuspendLayout()
        Me.PanelTerminale.SuspendLayout()
        Me.SuspendLayout()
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
        Me.txtNome.Location = New System.Drawing.Point(21, 23)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(328, 29)
        Me.txtNome.TabIndex = 6
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome del generatore"
        '
        'txtPotenza
        '
        Me.txtPotenza.AutoSelectAll = True
        Me.txtPotenza.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenza.Border.Class = "TextBoxBorder"
        Me.txtPotenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenza.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenza.ForeColor = System.Drawing.Color.Black
        Me.txtPotenza.Location = New System.Drawing.Point(21, 40)
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.PreventEnterBeep = True
        Me.txtPotenza.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenza.TabIndex = 6
        Me.txtPotenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenza.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPotenza.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtPotenza.WatermarkText = "Potenza"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(18, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Potenza"
        '
        'cmbTerminale
        '
        Me.cmbTerminale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTerminale.AutoItemHeight = False
        Me.cmbTerminale.DisplayMember = "Text"
        Me.cmbTerminale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerminale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerminale.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTerminale.ForeColor = System.Drawing.Color.Black
        Me.cmbTerminale.FormattingEnabled = True
        Me.cmbTerminale.IntegralHeight = False
        Me.cmbTerminale.ItemHeight = 23
        Me.cmbTerminale.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbTerminale.Location = New System.Drawing.Point(21, 33)
        Me.cmbTerminale.Name = "cmbTerminale"
        Me.cmbTerminale.Size = New System.Drawing.Size(328, 29)
        Me.cmbTerminale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTerminale.TabIndex = 10
        Me.cmbTerminale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTerminale.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTerminale.WatermarkText = "Terminale emettitore"
        '
        'ComboItem1
        '
        Me.ComboItem1.FontSize = 12.0!
        Me.ComboItem1.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem1.Text = "Pannelli radianti"
        '
        'ComboItem2
        '
        Me.ComboItem2.FontSize = 12.0!
        Me.ComboItem2.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem2.Text = "Radiatori"
        '
        'ComboItem3
        '
        Me.ComboItem3.FontSize = 12.0!
        Me.ComboItem3.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem3.Text = "Pannelli radianti e radiatori nei bagni "
        '
        'ComboItem4
        '
        Me.ComboItem4.FontSize = 12.0!
        Me.ComboItem4.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem4.Text = "Ventilconvettori - Fancoil" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(18, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Terminale"
        '
        'chkValvole
        '
        Me.chkValvole.AutoSize = True
        '
        '
        '
        Me.chkValvole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkValvole.Enabled = False
        Me.chkValvole.EnableMarkup = False
        Me.chkValvole.FocusCuesEnabled = False
        Me.chkValvole.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkValvole.Location = New System.Drawing.Point(21, 68)
        Me.chkValvole.Name = "chkValvole"
        Me.chkValvole.Size = New System.Drawing.Size(318, 24)
        Me.chkValvole.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkValvole.TabIndex = 11
        Me.chkValvole.Text = "I radiatori hanno le valvole termostatiche? " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkValvole.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoGeneratore.AutoItemHeight = False
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.IntegralHeight = False
        Me.cmbTipoGeneratore.ItemHeight = 23
        Me.cmbTipoGeneratore.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11, Me.ComboItem12})
        Me.cmbTipoGeneratore.Location = New System.Drawing.Point(21, 69)
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Size = New System.Drawing.Size(328, 29)
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoGeneratore.TabIndex = 10
        Me.cmbTipoGeneratore.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipoGeneratore.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoGeneratore.WatermarkText = "Tipo di generatore"
        '
        'ComboItem5
        '
        Me.ComboItem5.FontSize = 12.0!
        Me.ComboItem5.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem5.Text = "Caldaia standard"
        '
        'ComboItem6
        '
        Me.ComboItem6.FontSize = 12.0!
        Me.ComboItem6.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem6.Text = "Caldaia a condensazione"
        '
        'ComboItem7
        '
        Me.ComboItem7.FontSize = 12.0!
        Me.ComboItem7.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem7.Text = "Biomassa"
        '
        'ComboItem8
        '
        Me.ComboItem8.FontSize = 12.0!
        Me.ComboItem8.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem8.Text = "Pompa di calore Split"
        '
        'ComboItem9
        '
        Me.ComboItem9.FontSize = 12.0!
        Me.ComboItem9.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem9.Text = "Pompa di calore Aria/Acqua"
        '
        'ComboItem10
        '
        Me.ComboItem10.FontSize = 12.0!
        Me.ComboItem10.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem10.Text = "Pompa di calore geotermica"
        '
        'ComboItem11
        '
        Me.ComboItem11.FontSize = 12.0!
        Me.ComboItem11.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem11.Text = "Scaldaacqua in pompa di calore"
        '
        'ComboItem12
        '
        Me.ComboItem12.FontSize = 12.0!
        Me.ComboItem12.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem12.Text = "Boiler elettrico"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(143, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 21)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "kW"
        '
        'cmbCombustibile
        '
        Me.cmbCombustibile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCombustibile.AutoItemHeight = False
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.IntegralHeight = False
        Me.cmbCombustibile.ItemHeight = 23
        Me.cmbCombustibile.Items.AddRange(New Object() {Me.ComboItem13, Me.ComboItem14, Me.ComboItem15, Me.ComboItem17, Me.ComboItem28})
        Me.cmbCombustibile.Location = New System.Drawing.Point(21, 207)
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Size = New System.Drawing.Size(328, 29)
        Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCombustibile.TabIndex = 13
        Me.cmbCombustibile.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbCombustibile.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCombustibile.WatermarkText = "Combustibile usato"
        '
        'ComboItem13
        '
        Me.ComboItem13.FontSize = 12.0!
        Me.ComboItem13.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem13.Text = "Metano"
        '
        'ComboItem14
        '
        Me.ComboItem14.FontSize = 12.0!
        Me.ComboItem14.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem14.Text = "Gasolio"
        '
        'ComboItem15
        '
        Me.ComboItem15.FontSize = 12.0!
        Me.ComboItem15.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem15.Text = "GPL"
        '
        'ComboItem17
        '
        Me.ComboItem17.FontSize = 12.0!
        Me.ComboItem17.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem17.Text = "Energia elettrica"
        '
        'ComboItem28
        '
        Me.ComboItem28.FontSize = 12.0!
        Me.ComboItem28.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem28.Text = "Biomassa"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(14, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "COP"
        '
        'txtCOP
        '
        Me.txtCOP.AutoSelectAll = True
        Me.txtCOP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCOP.Border.Class = "TextBoxBorder"
        Me.txtCOP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCOP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCOP.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCOP.ForeColor = System.Drawing.Color.Black
        Me.txtCOP.Location = New System.Drawing.Point(17, 17)
        Me.txtCOP.Name = "txtCOP"
        Me.txtCOP.PreventEnterBeep = True
        Me.txtCOP.Size = New System.Drawing.Size(116, 29)
        Me.txtCOP.TabIndex = 14
        Me.txtCOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCOP.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCOP.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCOP.WatermarkText = "COP"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Tipo di terreno"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(14, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Tipo di scambiatore o sonda"
        '
        'cmbTipoTerreno
        '
        Me.cmbTipoTerreno.DisplayMember = "Text"
        Me.cmbTipoTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTerreno.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTerreno.FormattingEnabled = True
        Me.cmbTipoTerreno.ItemHeight = 23
        Me.cmbTipoTerreno.Items.AddRange(New Object() {Me.ComboItem16, Me.ComboItem18})
        Me.cmbTipoTerreno.Location = New System.Drawing.Point(17, 93)
        Me.cmbTipoTerreno.Name = "cmbTipoTerreno"
        Me.cmbTipoTerreno.Size = New System.Drawing.Size(328, 29)
        Me.cmbTipoTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoTerreno.TabIndex = 16
        Me.cmbTipoTerreno.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipoTerreno.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoTerreno.WatermarkText = "Seleziona il tipo di terreno"
        '
        'ComboItem16
        '
        Me.ComboItem16.FontSize = 12.0!
        Me.ComboItem16.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem16.Text = "Il progetto"
        '
        'ComboItem18
        '
        Me.ComboItem18.FontSize = 12.0!
        Me.ComboItem18.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem18.Text = "L'edificio"
        '
        'cmbTipoSonda
        '
        Me.cmbTipoSonda.DisplayMember = "Text"
        Me.cmbTipoSonda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSonda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSonda.DropDownWidth = 400
        Me.cmbTipoSonda.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmbTipoSonda.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSonda.FormattingEnabled = True
        Me.cmbTipoSonda.ItemHeight = 23
        Me.cmbTipoSonda.Items.AddRange(New Object() {Me.ComboItem19, Me.ComboItem20, Me.ComboItem21, Me.ComboItem22, Me.ComboItem23, Me.ComboItem24, Me.ComboItem25, Me.ComboItem26, Me.ComboItem27})
        Me.cmbTipoSonda.Location = New System.Drawing.Point(17, 31)
        Me.cmbTipoSonda.Name = "cmbTipoSonda"
        Me.cmbTipoSonda.Size = New System.Drawing.Size(328, 29)
        Me.cmbTipoSonda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoSonda.TabIndex = 17
        Me.cmbTipoSonda.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoSonda.WatermarkText = "Seleziona il tipo di scambiatore"
        '
        'ComboItem19
        '
        Me.ComboItem19.FontSize = 12.0!
        Me.ComboItem19.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem19.Text = "Scambiatori a serpentini e chiocciola"
        '
        'ComboItem20
        '
        Me.ComboItem20.FontSize = 12.0!
        Me.ComboItem20.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem20.Text = "Scambiatori 1 anello"
        '
        'ComboItem21
        '
        Me.ComboItem21.FontSize = 12.0!
        Me.ComboItem21.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem21.Text = "Scambiatori 2 anelli"
        '
        'ComboItem22
        '
        Me.ComboItem22.FontSize = 12.0!
        Me.ComboItem22.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem22.Text = "Scambiatori 3 anelli"
        '
        'ComboItem23
        '
        Me.ComboItem23.FontSize = 12.0!
        Me.ComboItem23.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem23.Text = "Spirale con passo grande"
        '
        'ComboItem24
        '
        Me.ComboItem24.FontSize = 12.0!
        Me.ComboItem24.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem24.Text = "Spirale con passo medio"
        '
        'ComboItem25
        '
        Me.ComboItem25.FontSize = 12.0!
        Me.ComboItem25.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem25.Text = "Spirale con passo stretto"
        '
        'ComboItem26
        '
        Me.ComboItem26.FontSize = 12.0!
        Me.ComboItem26.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem26.Text = "Sonde geotermiche 1800 ore operative annuali"
        '
        'ComboItem27
        '
        Me.ComboItem27.FontSize = 12.0!
        Me.ComboItem27.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem27.Text = "Sonde geotermiche 2400 ore operative annuali"
        '
        'PanelPDC
        '
        Me.PanelPDC.AutoSize = True
        Me.PanelPDC.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelPDC.Controls.Add(Me.PanelPDC_AltriDati)
        Me.PanelPDC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPDC.Location = New System.Drawing.Point(0, 472)
        Me.PanelPDC.Name = "PanelPDC"
        Me.PanelPDC.Size = New System.Drawing.Size(375, 351)
        Me.PanelPDC.TabIndex = 20
        Me.PanelPDC.Visible = False
        '
        'PanelPDC_AltriDati
        '
        Me.PanelPDC_AltriDati.Controls.Add(Me.PanelGEO)
        Me.PanelPDC_AltriDati.Controls.Add(Me.PanelPDCEER)
        Me.PanelPDC_AltriDati.Controls.Add(Me.PanelPDCCOP)
        Me.PanelPDC_AltriDati.Location = New System.Drawing.Point(4, 6)
        Me.PanelPDC_AltriDati.Name = "PanelPDC_AltriDati"
        Me.PanelPDC_AltriDati.Size = New System.Drawing.Size(358, 342)
        Me.PanelPDC_AltriDati.TabIndex = 28
        '
        'PanelGEO
        '
        Me.PanelGEO.AutoSize = True
        Me.PanelGEO.Controls.Add(Me.Label5)
        Me.PanelGEO.Controls.Add(Me.Label7)
        Me.PanelGEO.Controls.Add(Me.cmbTipoTerreno)
        Me.PanelGEO.Controls.Add(Me.cmbTipoSonda)
        Me.PanelGEO.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGEO.Location = New System.Drawing.Point(0, 182)
        Me.PanelGEO.Name = "PanelGEO"
        Me.PanelGEO.Size = New System.Drawing.Size(358, 125)
        Me.PanelGEO.TabIndex = 20
        Me.PanelGEO.Visible = False
        '
        'PanelPDCEER
        '
        Me.PanelPDCEER.AutoSize = True
        Me.PanelPDCEER.Controls.Add(Me.Label11)
        Me.PanelPDCEER.Controls.Add(Me.txtEER)
        Me.PanelPDCEER.Controls.Add(Me.Label8)
        Me.PanelPDCEER.Controls.Add(Me.Label9)
        Me.PanelPDCEER.Controls.Add(Me.txtPotenzaFreddo)
        Me.PanelPDCEER.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPDCEER.Location = New System.Drawing.Point(0, 58)
        Me.PanelPDCEER.Name = "PanelPDCEER"
        Me.PanelPDCEER.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelPDCEER.Size = New System.Drawing.Size(358, 124)
        Me.PanelPDCEER.TabIndex = 27
        Me.PanelPDCEER.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(14, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "EER"
        '
        'txtEER
        '
        Me.txtEER.AutoSelectAll = True
        Me.txtEER.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtEER.Border.Class = "TextBoxBorder"
        Me.txtEER.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEER.DisabledBackColor = System.Drawing.Color.White
        Me.txtEER.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtEER.ForeColor = System.Drawing.Color.Black
        Me.txtEER.Location = New System.Drawing.Point(17, 82)
        Me.txtEER.Name = "txtEER"
        Me.txtEER.PreventEnterBeep = True
        Me.txtEER.Size = New System.Drawing.Size(116, 29)
        Me.txtEER.TabIndex = 25
        Me.txtEER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEER.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtEER.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtEER.WatermarkText = "EER"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(139, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 21)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "kW"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(14, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Potenza raffrescamento"
        '
        'txtPotenzaFreddo
        '
        Me.txtPotenzaFreddo.AutoSelectAll = True
        Me.txtPotenzaFreddo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenzaFreddo.Border.Class = "TextBoxBorder"
        Me.txtPotenzaFreddo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenzaFreddo.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenzaFreddo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtPotenzaFreddo.ForeColor = System.Drawing.Color.Black
        Me.txtPotenzaFreddo.Location = New System.Drawing.Point(17, 21)
        Me.txtPotenzaFreddo.Name = "txtPotenzaFreddo"
        Me.txtPotenzaFreddo.PreventEnterBeep = True
        Me.txtPotenzaFreddo.Size = New System.Drawing.Size(116, 29)
        Me.txtPotenzaFreddo.TabIndex = 22
        Me.txtPotenzaFreddo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenzaFreddo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPotenzaFreddo.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtPotenzaFreddo.WatermarkText = "Potenza"
        '
        'PanelPDCCOP
        '
        Me.PanelPDCCOP.Controls.Add(Me.Label6)
        Me.PanelPDCCOP.Controls.Add(Me.txtCOP)
        Me.PanelPDCCOP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPDCCOP.Location = New System.Drawing.Point(0, 0)
        Me.PanelPDCCOP.Name = "PanelPDCCOP"
        Me.PanelPDCCOP.Size = New System.Drawing.Size(358, 58)
        Me.PanelPDCCOP.TabIndex = 29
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
        Me.cmbStato.Location = New System.Drawing.Point(21, 115)
        Me.cmbStato.Name = "cmbStato"
        Me.cmbStato.Size = New System.Drawing.Size(328, 29)
        Me.cmbStato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStato.TabIndex = 21
        Me.cmbStato.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbStato.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbStato.WatermarkText = "Stato del generatore"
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
        Me.ComboItem35.Text = "Nuova"
        '
        'ComboItem36
        '
        Me.ComboItem36.FontSize = 12.0!
        Me.ComboItem36.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem36.Text = "Esistente e conservata"
        '
        'cmbServizi
        '
        Me.cmbServizi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbServizi.AutoItemHeight = False
        Me.cmbServizi.DisplayMember = "Text"
        Me.cmbServizi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizi.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbServizi.ForeColor = System.Drawing.Color.Black
        Me.cmbServizi.FormattingEnabled = True
        Me.cmbServizi.IntegralHeight = False
        Me.cmbServizi.ItemHeight = 23
        Me.cmbServizi.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem30, Me.ComboItem31, Me.ComboItem32, Me.ComboItem33, Me.ComboItem37})
        Me.cmbServizi.Location = New System.Drawing.Point(21, 161)
        Me.cmbServizi.Name = "cmbServizi"
        Me.cmbServizi.Size = New System.Drawing.Size(328, 29)
        Me.cmbServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizi.TabIndex = 22
        Me.cmbServizi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbServizi.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbServizi.WatermarkText = "Quali servizi sono collegati?"
        '
        'ComboItem29
        '
        Me.ComboItem29.FontSize = 12.0!
        Me.ComboItem29.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem29.Text = "Riscaldamento"
        '
        'ComboItem30
        '
        Me.ComboItem30.FontSize = 12.0!
        Me.ComboItem30.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem30.Text = "Riscaldamento e ACS"
        '
        'ComboItem31
        '
        Me.ComboItem31.FontSize = 12.0!
        Me.ComboItem31.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem31.Text = "ACS"
        '
        'ComboItem32
        '
        Me.ComboItem32.FontSize = 12.0!
        Me.ComboItem32.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem32.Text = "Raffrescamento"
        '
        'ComboItem33
        '
        Me.ComboItem33.FontSize = 12.0!
        Me.ComboItem33.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem33.Text = "Riscaldamento, Raffrescamento e ACS"
        '
        'ComboItem37
        '
        Me.ComboItem37.FontSize = 12.0!
        Me.ComboItem37.FontStyle = System.Drawing.FontStyle.Italic
        Me.ComboItem37.Text = "Riscaldamento e Raffrescamento"
        '
        'PanelMain
        '
        Me.PanelMain.AutoSize = True
        Me.PanelMain.Controls.Add(Me.cmbServizi)
        Me.PanelMain.Controls.Add(Me.cmbStato)
        Me.PanelMain.Controls.Add(Me.cmbCombustibile)
        Me.PanelMain.Controls.Add(Me.cmbTipoGeneratore)
        Me.PanelMain.Controls.Add(Me.txtNome)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(375, 239)
        Me.PanelMain.TabIndex = 23
        '
        'PanelPotenza
        '
        Me.PanelPotenza.AutoSize = True
        Me.PanelPotenza.Controls.Add(Me.Label3)
        Me.PanelPotenza.Controls.Add(Me.Label1)
        Me.PanelPotenza.Controls.Add(Me.txtPotenza)
        Me.PanelPotenza.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPotenza.Location = New System.Drawing.Point(0, 239)
        Me.PanelPotenza.Name = "PanelPotenza"
        Me.PanelPotenza.Size = New System.Drawing.Size(375, 72)
        Me.PanelPotenza.TabIndex = 24
        '
        'PanelTerminale
        '
        Me.PanelTerminale.AutoSize = True
        Me.PanelTerminale.Controls.Add(Me.lblwarning)
        Me.PanelTerminale.Controls.Add(Me.chkValvole)
        Me.PanelTerminale.Controls.Add(Me.cmbTerminale)
        Me.PanelTerminale.Controls.Add(Me.Label2)
        Me.PanelTerminale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTerminale.Location = New System.Drawing.Point(0, 311)
        Me.PanelTerminale.Name = "PanelTerminale"
        Me.PanelTerminale.Size = New System.Drawing.Size(375, 161)
        Me.PanelTerminale.TabIndex = 25
        '
        'lblwarning
        '
        Me.lblwarning.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblwarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblwarning.Location = New System.Drawing.Point(18, 109)
        Me.lblwarning.Name = "lblwarning"
        Me.lblwarning.Size = New System.Drawing.Size(336, 52)
        Me.lblwarning.TabIndex = 12
        Me.lblwarning.Text = "Con la pompa di calore e i radiatori la temperatura rimane compresa fra 50 e 55 °C"
        Me.lblwarning.Visible = False
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(135, 698)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(157, 33)
        Me.CtrNoSelezione1.TabIndex = 8
        Me.CtrNoSelezione1.Visible = False
        '
        'ctrGenerazione_generazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.PanelPDC)
        Me.Controls.Add(Me.PanelTerminale)
        Me.Controls.Add(Me.PanelPotenza)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrGenerazione_generazione"
        Me.Size = New System.Drawing.Size(375, 868)
        Me.PanelPDC.ResumeLayout(False)
        Me.PanelPDC_AltriDati.ResumeLayout(False)
        Me.PanelPDC_AltriDati.PerformLayout()
        Me.PanelGEO.ResumeLayout(False)
        Me.PanelGEO.PerformLayout()
        Me.PanelPDCEER.ResumeLayout(False)
        Me.PanelPDCEER.PerformLayout()
        Me.PanelPDCCOP.ResumeLayout(False)
        Me.PanelPDCCOP.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelPotenza.ResumeLayout(False)
        Me.PanelPotenza.PerformLayout()
        Me.PanelTerminale.ResumeLayout(False)
        Me.PanelTerminale.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrNoSelezione1 As ctrNoSelezione
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPotenza As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTerminale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkValvole As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem17 As DevComponents.Editors.ComboItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCOP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoTerreno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem18 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTipoSonda As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem19 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem20 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem21 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem22 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem23 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem24 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem25 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem26 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelPDC As System.Windows.Forms.Panel
    Friend WithEvents PanelGEO As System.Windows.Forms.Panel
    Friend WithEvents ComboItem27 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem28 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbStato As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem34 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem35 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem36 As DevComponents.Editors.ComboItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEER As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPotenzaFreddo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelPDCEER As System.Windows.Forms.Panel
    Friend WithEvents PanelPDC_AltriDati As System.Windows.Forms.Panel
    Friend WithEvents cmbServizi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem29 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem30 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem31 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem32 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem33 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelPotenza As System.Windows.Forms.Panel
    Friend WithEvents PanelTerminale As System.Windows.Forms.Panel
    Friend WithEvents lblwarning As System.Windows.Forms.Label
    Friend WithEvents PanelPDCCOP As System.Windows.Forms.Panel
    Friend WithEvents ComboItem37 As DevComponents.Editors.ComboItem

End Class
