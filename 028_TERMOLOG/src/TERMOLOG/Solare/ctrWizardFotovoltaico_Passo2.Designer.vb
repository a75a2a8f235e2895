Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardFotovoltaico_Passo2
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbCollettore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAzimut = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtInclinazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSupFalda = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPotenza = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbBatteria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNumAcc = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.RadioButtonNonSo = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPannello = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSupTetto = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPotenza = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelBatteria = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEffAcc = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnNuovabatteria = New DevComponents.DotNetBar.ButtonX()
        Me.btnArchivioBatterie = New DevComponents.DotNetBar.ButtonX()
        Me.btnArchivio = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        CType(Me.txtNumAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelBatteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(42, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 19)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Pannello"
        '
        'cmbCollettore
        '
        Me.cmbCollettore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCollettore.DisplayMember = "Text"
        Me.cmbCollettore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCollettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCollettore.DropDownWidth = 600
        Me.cmbCollettore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCollettore.ForeColor = System.Drawing.Color.Black
        Me.cmbCollettore.FormattingEnabled = True
        Me.cmbCollettore.ItemHeight = 19
        Me.cmbCollettore.Location = New System.Drawing.Point(275, 60)
        Me.cmbCollettore.Name = "cmbCollettore"
        Me.cmbCollettore.Size = New System.Drawing.Size(485, 25)
        Me.cmbCollettore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbCollettore.TabIndex = 1
        Me.cmbCollettore.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(46, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 19)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Potenza impianto"
        '
        'txtAzimut
        '
        Me.txtAzimut.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAzimut.Border.Class = "TextBoxBorder"
        Me.txtAzimut.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAzimut.DisabledBackColor = System.Drawing.Color.White
        Me.txtAzimut.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAzimut.ForeColor = System.Drawing.Color.Black
        Me.txtAzimut.Location = New System.Drawing.Point(112, 136)
        Me.txtAzimut.Name = "txtAzimut"
        Me.txtAzimut.PreventEnterBeep = True
        Me.txtAzimut.Size = New System.Drawing.Size(48, 25)
        Me.txtAzimut.TabIndex = 2
        Me.txtAzimut.Text = "0"
        Me.txtAzimut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(54, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 19)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Azimut"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(166, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Inclinazione"
        '
        'txtInclinazione
        '
        Me.txtInclinazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtInclinazione.Border.Class = "TextBoxBorder"
        Me.txtInclinazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtInclinazione.DisabledBackColor = System.Drawing.Color.White
        Me.txtInclinazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInclinazione.ForeColor = System.Drawing.Color.Black
        Me.txtInclinazione.Location = New System.Drawing.Point(252, 137)
        Me.txtInclinazione.Name = "txtInclinazione"
        Me.txtInclinazione.PreventEnterBeep = True
        Me.txtInclinazione.Size = New System.Drawing.Size(48, 25)
        Me.txtInclinazione.TabIndex = 3
        Me.txtInclinazione.Text = "45"
        Me.txtInclinazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSupFalda
        '
        Me.txtSupFalda.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSupFalda.Border.Class = "TextBoxBorder"
        Me.txtSupFalda.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSupFalda.DisabledBackColor = System.Drawing.Color.White
        Me.txtSupFalda.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSupFalda.ForeColor = System.Drawing.Color.Black
        Me.txtSupFalda.Location = New System.Drawing.Point(275, 252)
        Me.txtSupFalda.Name = "txtSupFalda"
        Me.txtSupFalda.PreventEnterBeep = True
        Me.txtSupFalda.Size = New System.Drawing.Size(48, 25)
        Me.txtSupFalda.TabIndex = 6
        Me.txtSupFalda.Text = "0"
        Me.txtSupFalda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(329, 254)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 19)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "m²"
        '
        'txtPotenza
        '
        Me.txtPotenza.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPotenza.Border.Class = "TextBoxBorder"
        Me.txtPotenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPotenza.DisabledBackColor = System.Drawing.Color.White
        Me.txtPotenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPotenza.ForeColor = System.Drawing.Color.Black
        Me.txtPotenza.Location = New System.Drawing.Point(275, 218)
        Me.txtPotenza.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.PreventEnterBeep = True
        Me.txtPotenza.Size = New System.Drawing.Size(48, 25)
        Me.txtPotenza.TabIndex = 5
        Me.txtPotenza.Text = "3"
        Me.txtPotenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPotenza.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(329, 220)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 19)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "kW"
        Me.Label7.Visible = False
        '
        'txtCap
        '
        Me.txtCap.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCap.Border.Class = "TextBoxBorder"
        Me.txtCap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCap.DisabledBackColor = System.Drawing.Color.White
        Me.txtCap.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCap.ForeColor = System.Drawing.Color.Black
        Me.txtCap.Location = New System.Drawing.Point(91, 135)
        Me.txtCap.Name = "txtCap"
        Me.txtCap.PreventEnterBeep = True
        Me.txtCap.Size = New System.Drawing.Size(48, 25)
        Me.txtCap.TabIndex = 10
        Me.txtCap.Text = "0"
        Me.txtCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCap.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.txtCap.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'cmbBatteria
        '
        Me.cmbBatteria.AutoItemHeight = False
        Me.cmbBatteria.DisplayMember = "Text"
        Me.cmbBatteria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBatteria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBatteria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbBatteria.ForeColor = System.Drawing.Color.Black
        Me.cmbBatteria.FormattingEnabled = True
        Me.cmbBatteria.IntegralHeight = False
        Me.cmbBatteria.ItemHeight = 19
        Me.cmbBatteria.Location = New System.Drawing.Point(28, 39)
        Me.cmbBatteria.Name = "cmbBatteria"
        Me.cmbBatteria.Size = New System.Drawing.Size(475, 25)
        Me.cmbBatteria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbBatteria.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(24, 75)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 19)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Numero"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 137)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 19)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Capacità"
        '
        'txtNumAcc
        '
        Me.txtNumAcc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumAcc.Location = New System.Drawing.Point(91, 73)
        Me.txtNumAcc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumAcc.Name = "txtNumAcc"
        Me.txtNumAcc.Size = New System.Drawing.Size(48, 25)
        Me.txtNumAcc.TabIndex = 5
        Me.txtNumAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumAcc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(145, 137)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 19)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "kWh"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(24, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Batteria di accumulo"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label9.Location = New System.Drawing.Point(364, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(186, 19)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Potenza dell'impianto in kW"
        Me.Label9.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label15.Location = New System.Drawing.Point(364, 254)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(229, 19)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Superficie disponibile per i pannelli"
        '
        'RadioButtonNonSo
        '
        Me.RadioButtonNonSo.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonNonSo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonNonSo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonNonSo.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonNonSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonNonSo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButtonNonSo.Location = New System.Drawing.Point(3, 39)
        Me.RadioButtonNonSo.Name = "RadioButtonNonSo"
        Me.RadioButtonNonSo.Size = New System.Drawing.Size(213, 28)
        Me.RadioButtonNonSo.TabIndex = 1
        Me.RadioButtonNonSo.Text = "▪ Decido successivamente"
        Me.RadioButtonNonSo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonNonSo.UseVisualStyleBackColor = True
        '
        'RadioButtonPannello
        '
        Me.RadioButtonPannello.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonPannello.Checked = True
        Me.RadioButtonPannello.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonPannello.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonPannello.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonPannello.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonPannello.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButtonPannello.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadioButtonPannello.Location = New System.Drawing.Point(3, 5)
        Me.RadioButtonPannello.Name = "RadioButtonPannello"
        Me.RadioButtonPannello.Size = New System.Drawing.Size(213, 28)
        Me.RadioButtonPannello.TabIndex = 0
        Me.RadioButtonPannello.TabStop = True
        Me.RadioButtonPannello.Text = "▪ Conosco il pannello"
        Me.RadioButtonPannello.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonPannello.UseVisualStyleBackColor = True
        '
        'RadioButtonSupTetto
        '
        Me.RadioButtonSupTetto.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonSupTetto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonSupTetto.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonSupTetto.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonSupTetto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonSupTetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButtonSupTetto.Location = New System.Drawing.Point(3, 37)
        Me.RadioButtonSupTetto.Name = "RadioButtonSupTetto"
        Me.RadioButtonSupTetto.Size = New System.Drawing.Size(213, 28)
        Me.RadioButtonSupTetto.TabIndex = 1
        Me.RadioButtonSupTetto.Text = "▪ Conosco la superficie del tetto"
        Me.RadioButtonSupTetto.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonSupTetto.UseVisualStyleBackColor = True
        '
        'RadioButtonPotenza
        '
        Me.RadioButtonPotenza.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonPotenza.Checked = True
        Me.RadioButtonPotenza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonPotenza.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.RadioButtonPotenza.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonPotenza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonPotenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioButtonPotenza.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonPotenza.Name = "RadioButtonPotenza"
        Me.RadioButtonPotenza.Size = New System.Drawing.Size(213, 28)
        Me.RadioButtonPotenza.TabIndex = 0
        Me.RadioButtonPotenza.TabStop = True
        Me.RadioButtonPotenza.Text = "▪ Conosco la potenza"
        Me.RadioButtonPotenza.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonPotenza.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label5.Location = New System.Drawing.Point(271, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(384, 19)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "TERMOLOG imposterà un pannello al silicio monocristallino"
        Me.Label5.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label8.Location = New System.Drawing.Point(308, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(230, 19)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Azimut e inclinazione sono in gradi"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.RadioButtonPotenza)
        Me.Panel1.Controls.Add(Me.RadioButtonSupTetto)
        Me.Panel1.Location = New System.Drawing.Point(46, 212)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(219, 68)
        Me.Panel1.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.RadioButtonNonSo)
        Me.Panel3.Controls.Add(Me.RadioButtonPannello)
        Me.Panel3.Location = New System.Drawing.Point(46, 52)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(219, 70)
        Me.Panel3.TabIndex = 0
        '
        'PanelBatteria
        '
        Me.PanelBatteria.Controls.Add(Me.Label10)
        Me.PanelBatteria.Controls.Add(Me.txtEffAcc)
        Me.PanelBatteria.Controls.Add(Me.Label16)
        Me.PanelBatteria.Controls.Add(Me.btnNuovabatteria)
        Me.PanelBatteria.Controls.Add(Me.btnArchivioBatterie)
        Me.PanelBatteria.Controls.Add(Me.Label13)
        Me.PanelBatteria.Controls.Add(Me.txtCap)
        Me.PanelBatteria.Controls.Add(Me.Label12)
        Me.PanelBatteria.Controls.Add(Me.txtNumAcc)
        Me.PanelBatteria.Controls.Add(Me.Label11)
        Me.PanelBatteria.Controls.Add(Me.cmbBatteria)
        Me.PanelBatteria.Controls.Add(Me.Label14)
        Me.PanelBatteria.Location = New System.Drawing.Point(22, 287)
        Me.PanelBatteria.Name = "PanelBatteria"
        Me.PanelBatteria.Size = New System.Drawing.Size(633, 170)
        Me.PanelBatteria.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(145, 106)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 19)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "%"
        '
        'txtEffAcc
        '
        Me.txtEffAcc.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtEffAcc.Border.Class = "TextBoxBorder"
        Me.txtEffAcc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEffAcc.DisabledBackColor = System.Drawing.Color.White
        Me.txtEffAcc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEffAcc.ForeColor = System.Drawing.Color.Black
        Me.txtEffAcc.Location = New System.Drawing.Point(91, 104)
        Me.txtEffAcc.Name = "txtEffAcc"
        Me.txtEffAcc.PreventEnterBeep = True
        Me.txtEffAcc.Size = New System.Drawing.Size(48, 25)
        Me.txtEffAcc.TabIndex = 7
        Me.txtEffAcc.Text = "0"
        Me.txtEffAcc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEffAcc.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatching
        Me.txtEffAcc.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(24, 106)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 19)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Efficienza"
        '
        'btnNuovabatteria
        '
        Me.btnNuovabatteria.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovabatteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNuovabatteria.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNuovabatteria.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovabatteria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnNuovabatteria.Location = New System.Drawing.Point(544, 39)
        Me.btnNuovabatteria.Name = "btnNuovabatteria"
        Me.btnNuovabatteria.Size = New System.Drawing.Size(29, 25)
        Me.btnNuovabatteria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnNuovabatteria.TabIndex = 3
        '
        'btnArchivioBatterie
        '
        Me.btnArchivioBatterie.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioBatterie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArchivioBatterie.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnArchivioBatterie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioBatterie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioBatterie.Location = New System.Drawing.Point(509, 39)
        Me.btnArchivioBatterie.Name = "btnArchivioBatterie"
        Me.btnArchivioBatterie.Size = New System.Drawing.Size(29, 25)
        Me.btnArchivioBatterie.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnArchivioBatterie.TabIndex = 2
        Me.btnArchivioBatterie.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Far
        '
        'btnArchivio
        '
        Me.btnArchivio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArchivio.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnArchivio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivio.Location = New System.Drawing.Point(766, 60)
        Me.btnArchivio.Name = "btnArchivio"
        Me.btnArchivio.Size = New System.Drawing.Size(29, 25)
        Me.btnArchivio.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnArchivio.TabIndex = 17
        Me.btnArchivio.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Far
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnNuovo.Location = New System.Drawing.Point(801, 60)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(29, 25)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnNuovo.TabIndex = 17
        '
        'ctrWizardFotovoltaico_Passo2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnArchivio)
        Me.Controls.Add(Me.PanelBatteria)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtPotenza)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtInclinazione)
        Me.Controls.Add(Me.txtSupFalda)
        Me.Controls.Add(Me.txtAzimut)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbCollettore)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardFotovoltaico_Passo2"
        Me.Size = New System.Drawing.Size(846, 488)
        CType(Me.txtNumAcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.PanelBatteria.ResumeLayout(False)
        Me.PanelBatteria.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAzimut As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtInclinazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSupFalda As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPotenza As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCap As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cmbBatteria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNumAcc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonNonSo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPannello As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSupTetto As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPotenza As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PanelBatteria As System.Windows.Forms.Panel
    Friend WithEvents btnArchivio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovabatteria As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnArchivioBatterie As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEffAcc As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
End Namespace
