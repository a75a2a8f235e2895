Imports Termolog
Namespace Global.Termolog
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCILAS_Wizard
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radioInterventi_No = New System.Windows.Forms.RadioButton()
        Me.radioInterventi_Si = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmbCatCatasto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ctrProcuratore = New ctrPersona()
        Me.ctrTitolare = New ctrPersona()
        Me.cmbTitolare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.txtCondo_CodiceFiscale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCondo_Nome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.radioCondo_No = New System.Windows.Forms.RadioButton()
        Me.radioCondo_Si = New System.Windows.Forms.RadioButton()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ctrProgettista = New ctrPersona()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CtrPersona4 = New ctrPersona()
        Me.CtrPersona3 = New ctrPersona()
        Me.CtrPersona2 = New ctrPersona()
        Me.CtrPersona1 = New ctrPersona()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonText = "< Indietro"
        Me.Wizard1.CancelButtonText = "Annulla"
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonText = "Crea"
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.Finish
        Me.Wizard1.FormCancelButton = DevComponents.DotNetBar.eWizardFormCancelButton.Cancel
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderImageVisible = False
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonText = "Avanti >"
        Me.Wizard1.Size = New System.Drawing.Size(811, 521)
        Me.Wizard1.TabIndex = 1
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage3})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.Panel1)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "Descrizione del condominio"
        Me.WizardPage1.PageTitle = "Condominio"
        Me.WizardPage1.Size = New System.Drawing.Size(797, 391)
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.cmbCatCatasto)
        Me.Panel1.Controls.Add(Me.ctrProcuratore)
        Me.Panel1.Controls.Add(Me.ctrTitolare)
        Me.Panel1.Controls.Add(Me.cmbTitolare)
        Me.Panel1.Controls.Add(Me.txtCondo_CodiceFiscale)
        Me.Panel1.Controls.Add(Me.txtCondo_Nome)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.radioCondo_No)
        Me.Panel1.Controls.Add(Me.radioCondo_Si)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(797, 391)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radioInterventi_No)
        Me.Panel2.Controls.Add(Me.radioInterventi_Si)
        Me.Panel2.Location = New System.Drawing.Point(379, 45)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(99, 34)
        Me.Panel2.TabIndex = 2
        '
        'radioInterventi_No
        '
        Me.radioInterventi_No.AutoSize = True
        Me.radioInterventi_No.Checked = True
        Me.radioInterventi_No.Enabled = False
        Me.radioInterventi_No.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioInterventi_No.Location = New System.Drawing.Point(50, 3)
        Me.radioInterventi_No.Name = "radioInterventi_No"
        Me.radioInterventi_No.Size = New System.Drawing.Size(45, 23)
        Me.radioInterventi_No.TabIndex = 4
        Me.radioInterventi_No.TabStop = True
        Me.radioInterventi_No.Text = "No"
        Me.radioInterventi_No.UseVisualStyleBackColor = True
        '
        'radioInterventi_Si
        '
        Me.radioInterventi_Si.AutoSize = True
        Me.radioInterventi_Si.Enabled = False
        Me.radioInterventi_Si.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioInterventi_Si.Location = New System.Drawing.Point(7, 3)
        Me.radioInterventi_Si.Name = "radioInterventi_Si"
        Me.radioInterventi_Si.Size = New System.Drawing.Size(37, 23)
        Me.radioInterventi_Si.TabIndex = 3
        Me.radioInterventi_Si.Text = "Si"
        Me.radioInterventi_Si.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(21, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(350, 19)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Sono presenti degli interventi trainati sulle parti private?"
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(482, 18)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(292, 245)
        Me.Panel4.TabIndex = 7
        '
        'cmbCatCatasto
        '
        Me.cmbCatCatasto.DisplayMember = "Text"
        Me.cmbCatCatasto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCatCatasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCatCatasto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCatCatasto.FormattingEnabled = True
        Me.cmbCatCatasto.ItemHeight = 19
        Me.cmbCatCatasto.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbCatCatasto.Location = New System.Drawing.Point(21, 161)
        Me.cmbCatCatasto.Name = "cmbCatCatasto"
        Me.cmbCatCatasto.Size = New System.Drawing.Size(425, 25)
        Me.cmbCatCatasto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCatCatasto.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbCatCatasto, "Categoria catastale dell'immobile (nel caso di  più categorie, seleziona la preval" & _
        "ente)")
        Me.cmbCatCatasto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbCatCatasto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCatCatasto.WatermarkText = "Categoria catastale prevalente"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Amministratore"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Proprietari"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Rappresentante legale"
        '
        'ctrProcuratore
        '
        Me.ctrProcuratore.BackColor = System.Drawing.Color.White
        Me.ctrProcuratore.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctrProcuratore.Location = New System.Drawing.Point(18, 310)
        Me.ctrProcuratore.Name = "ctrProcuratore"
        Me.ctrProcuratore.Size = New System.Drawing.Size(433, 59)
        Me.ctrProcuratore.SottoTitolo = ""
        Me.ctrProcuratore.TabIndex = 10
        Me.ctrProcuratore.Titolo = "Procuratore/delegato"
        Me.ToolTip1.SetToolTip(Me.ctrProcuratore, "Procuratore o delegato")
        '
        'ctrTitolare
        '
        Me.ctrTitolare.BackColor = System.Drawing.Color.White
        Me.ctrTitolare.Enabled = False
        Me.ctrTitolare.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctrTitolare.Location = New System.Drawing.Point(18, 245)
        Me.ctrTitolare.Name = "ctrTitolare"
        Me.ctrTitolare.Size = New System.Drawing.Size(433, 59)
        Me.ctrTitolare.SottoTitolo = ""
        Me.ctrTitolare.TabIndex = 9
        Me.ctrTitolare.Titolo = "Amministratore"
        Me.ToolTip1.SetToolTip(Me.ctrTitolare, "Amministratore condominiale")
        '
        'cmbTitolare
        '
        Me.cmbTitolare.DisplayMember = "Text"
        Me.cmbTitolare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTitolare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTitolare.Enabled = False
        Me.cmbTitolare.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTitolare.FormattingEnabled = True
        Me.cmbTitolare.ItemHeight = 19
        Me.cmbTitolare.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem3})
        Me.cmbTitolare.Location = New System.Drawing.Point(21, 214)
        Me.cmbTitolare.Name = "cmbTitolare"
        Me.cmbTitolare.Size = New System.Drawing.Size(427, 25)
        Me.cmbTitolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTitolare.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbTitolare, "Titolare della licenza")
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Amministratore"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Rappresentante legale"
        '
        'txtCondo_CodiceFiscale
        '
        '
        '
        '
        Me.txtCondo_CodiceFiscale.Border.Class = "TextBoxBorder"
        Me.txtCondo_CodiceFiscale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCondo_CodiceFiscale.Enabled = False
        Me.txtCondo_CodiceFiscale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCondo_CodiceFiscale.Location = New System.Drawing.Point(21, 122)
        Me.txtCondo_CodiceFiscale.Name = "txtCondo_CodiceFiscale"
        Me.txtCondo_CodiceFiscale.PreventEnterBeep = True
        Me.txtCondo_CodiceFiscale.Size = New System.Drawing.Size(425, 25)
        Me.txtCondo_CodiceFiscale.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCondo_CodiceFiscale, "Codice fiscale o partita IVA del condominio")
        Me.txtCondo_CodiceFiscale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCondo_CodiceFiscale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCondo_CodiceFiscale.WatermarkText = "Codice fiscale o partita IVA del condominio"
        '
        'txtCondo_Nome
        '
        '
        '
        '
        Me.txtCondo_Nome.Border.Class = "TextBoxBorder"
        Me.txtCondo_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCondo_Nome.Enabled = False
        Me.txtCondo_Nome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCondo_Nome.Location = New System.Drawing.Point(21, 83)
        Me.txtCondo_Nome.Name = "txtCondo_Nome"
        Me.txtCondo_Nome.PreventEnterBeep = True
        Me.txtCondo_Nome.Size = New System.Drawing.Size(425, 25)
        Me.txtCondo_Nome.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCondo_Nome, "Nome del condominio")
        Me.txtCondo_Nome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCondo_Nome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCondo_Nome.WatermarkText = "Nome del condominio"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(21, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 19)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Titolare"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(21, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(290, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Le unità immobiliari formano un Condominio?"
        '
        'radioCondo_No
        '
        Me.radioCondo_No.AutoSize = True
        Me.radioCondo_No.Checked = True
        Me.radioCondo_No.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioCondo_No.Location = New System.Drawing.Point(429, 16)
        Me.radioCondo_No.Name = "radioCondo_No"
        Me.radioCondo_No.Size = New System.Drawing.Size(45, 23)
        Me.radioCondo_No.TabIndex = 1
        Me.radioCondo_No.TabStop = True
        Me.radioCondo_No.Text = "No"
        Me.radioCondo_No.UseVisualStyleBackColor = True
        '
        'radioCondo_Si
        '
        Me.radioCondo_Si.AutoSize = True
        Me.radioCondo_Si.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.radioCondo_Si.Location = New System.Drawing.Point(386, 16)
        Me.radioCondo_Si.Name = "radioCondo_Si"
        Me.radioCondo_Si.Size = New System.Drawing.Size(37, 23)
        Me.radioCondo_Si.TabIndex = 0
        Me.radioCondo_Si.TabStop = True
        Me.radioCondo_Si.Text = "Si"
        Me.radioCondo_Si.UseVisualStyleBackColor = True
        '
        'WizardPage3
        '
        Me.WizardPage3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.Panel3)
        Me.WizardPage3.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.PageDescription = "Seleziona i progettisti e i direttori lavori"
        Me.WizardPage3.PageTitle = "Incarichi"
        Me.WizardPage3.Size = New System.Drawing.Size(797, 391)
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.ctrProgettista)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.CtrPersona4)
        Me.Panel3.Controls.Add(Me.CtrPersona3)
        Me.Panel3.Controls.Add(Me.CtrPersona2)
        Me.Panel3.Controls.Add(Me.CtrPersona1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(797, 391)
        Me.Panel3.TabIndex = 1
        '
        'ctrProgettista
        '
        Me.ctrProgettista.BackColor = System.Drawing.Color.White
        Me.ctrProgettista.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctrProgettista.Location = New System.Drawing.Point(24, 16)
        Me.ctrProgettista.Name = "ctrProgettista"
        Me.ctrProgettista.Size = New System.Drawing.Size(430, 59)
        Me.ctrProgettista.SottoTitolo = ""
        Me.ctrProgettista.TabIndex = 11
        Me.ctrProgettista.Titolo = "Progettista"
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(482, 18)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(292, 245)
        Me.Panel6.TabIndex = 9
        '
        'CtrPersona4
        '
        Me.CtrPersona4.BackColor = System.Drawing.Color.White
        Me.CtrPersona4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersona4.Location = New System.Drawing.Point(24, 280)
        Me.CtrPersona4.Name = "CtrPersona4"
        Me.CtrPersona4.Size = New System.Drawing.Size(430, 59)
        Me.CtrPersona4.SottoTitolo = ""
        Me.CtrPersona4.TabIndex = 15
        Me.CtrPersona4.Titolo = "Direttore dei lavori dell'isolamento"
        '
        'CtrPersona3
        '
        Me.CtrPersona3.BackColor = System.Drawing.Color.White
        Me.CtrPersona3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersona3.Location = New System.Drawing.Point(24, 214)
        Me.CtrPersona3.Name = "CtrPersona3"
        Me.CtrPersona3.Size = New System.Drawing.Size(430, 59)
        Me.CtrPersona3.SottoTitolo = ""
        Me.CtrPersona3.TabIndex = 14
        Me.CtrPersona3.Titolo = "Progettista dell'isolamento"
        '
        'CtrPersona2
        '
        Me.CtrPersona2.BackColor = System.Drawing.Color.White
        Me.CtrPersona2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersona2.Location = New System.Drawing.Point(24, 148)
        Me.CtrPersona2.Name = "CtrPersona2"
        Me.CtrPersona2.Size = New System.Drawing.Size(430, 59)
        Me.CtrPersona2.SottoTitolo = ""
        Me.CtrPersona2.TabIndex = 13
        Me.CtrPersona2.Titolo = "Direttore dei lavori degli impianti"
        '
        'CtrPersona1
        '
        Me.CtrPersona1.BackColor = System.Drawing.Color.White
        Me.CtrPersona1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersona1.Location = New System.Drawing.Point(24, 82)
        Me.CtrPersona1.Name = "CtrPersona1"
        Me.CtrPersona1.Size = New System.Drawing.Size(430, 59)
        Me.CtrPersona1.SottoTitolo = ""
        Me.CtrPersona1.TabIndex = 12
        Me.CtrPersona1.Titolo = "Progettista degli impianti"
        '
        'frmCILAS_Wizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(811, 521)
        Me.Controls.Add(Me.Wizard1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCILAS_Wizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea una CILA asseverata per il SuperBonus"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCondo_CodiceFiscale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCondo_Nome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents radioCondo_No As System.Windows.Forms.RadioButton
    Friend WithEvents radioCondo_Si As System.Windows.Forms.RadioButton
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmbTitolare As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ctrTitolare As ctrPersona
    Friend WithEvents ctrProcuratore As ctrPersona
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents CtrPersona1 As ctrPersona
    Friend WithEvents CtrPersona4 As ctrPersona
    Friend WithEvents CtrPersona3 As ctrPersona
    Friend WithEvents CtrPersona2 As ctrPersona
    Friend WithEvents cmbCatCatasto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents radioInterventi_No As System.Windows.Forms.RadioButton
    Friend WithEvents radioInterventi_Si As System.Windows.Forms.RadioButton
    Friend WithEvents ctrProgettista As ctrPersona
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
End Namespace
