<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrWizard_Isolamento
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIsolamento1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.lbl_UM_S1 = New System.Windows.Forms.Label()
        Me.cmbPosizioneIsolante1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolante1 = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.txtSIso1 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblPosIsolantePilastro = New System.Windows.Forms.Label()
        Me.lblFasciatura1 = New System.Windows.Forms.Label()
        Me.txtLFasciatura1 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lbl_L_UM_Fasciatura1 = New System.Windows.Forms.Label()
        Me.lbl_L_Fasciatura1 = New System.Windows.Forms.Label()
        Me.cmbfasciatura1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkIsolamento2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbIsolante2 = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.lblS2 = New System.Windows.Forms.Label()
        Me.txtSIso2 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblFasciatura2 = New System.Windows.Forms.Label()
        Me.cmbfasciatura2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lbl_L_Fasciatura2 = New System.Windows.Forms.Label()
        Me.txtLFasciatura2 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lbl_L_UM_Fasciatura2 = New System.Windows.Forms.Label()
        Me.lbl_UM_S2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelImgIsolamento = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtSIso1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLFasciatura1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSIso2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLFasciatura2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(838, 592)
        Me.Panel2.TabIndex = 13
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelImgIsolamento)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(24, 24)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(741, 527)
        Me.FlowLayoutPanel1.TabIndex = 13
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkIsolamento1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblS1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_UM_S1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbPosizioneIsolante1, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbIsolante1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSIso1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPosIsolantePilastro, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblFasciatura1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLFasciatura1, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_L_UM_Fasciatura1, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_L_Fasciatura1, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbfasciatura1, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.chkIsolamento2, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbIsolante2, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.lblS2, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSIso2, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.lblFasciatura2, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbfasciatura2, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_L_Fasciatura2, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLFasciatura2, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_L_UM_Fasciatura2, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_UM_S2, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 3, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 3, 4)
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 12
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(738, 299)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'chkIsolamento1
        '
        Me.chkIsolamento1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkIsolamento1.AutoSize = True
        '
        '
        '
        Me.chkIsolamento1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIsolamento1.Location = New System.Drawing.Point(3, 5)
        Me.chkIsolamento1.Name = "chkIsolamento1"
        Me.chkIsolamento1.Size = New System.Drawing.Size(95, 20)
        Me.chkIsolamento1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIsolamento1.TabIndex = 0
        Me.chkIsolamento1.Text = "Primo strato"
        '
        'lblS1
        '
        Me.lblS1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS1.AutoSize = True
        Me.lblS1.Enabled = False
        Me.lblS1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblS1.Location = New System.Drawing.Point(3, 37)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(24, 19)
        Me.lblS1.TabIndex = 17
        Me.lblS1.Text = "S1"
        Me.lblS1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_UM_S1
        '
        Me.lbl_UM_S1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_UM_S1.AutoSize = True
        Me.lbl_UM_S1.Enabled = False
        Me.lbl_UM_S1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_UM_S1.Location = New System.Drawing.Point(186, 37)
        Me.lbl_UM_S1.Name = "lbl_UM_S1"
        Me.lbl_UM_S1.Size = New System.Drawing.Size(33, 19)
        Me.lbl_UM_S1.TabIndex = 19
        Me.lbl_UM_S1.Text = "mm"
        '
        'cmbPosizioneIsolante1
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbPosizioneIsolante1, 4)
        Me.cmbPosizioneIsolante1.DisplayMember = "Text"
        Me.cmbPosizioneIsolante1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneIsolante1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneIsolante1.Enabled = False
        Me.cmbPosizioneIsolante1.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneIsolante1.FormattingEnabled = True
        Me.cmbPosizioneIsolante1.ItemHeight = 19
        Me.cmbPosizioneIsolante1.Location = New System.Drawing.Point(120, 65)
        Me.cmbPosizioneIsolante1.Name = "cmbPosizioneIsolante1"
        Me.cmbPosizioneIsolante1.Size = New System.Drawing.Size(192, 25)
        Me.cmbPosizioneIsolante1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneIsolante1.TabIndex = 3
        '
        'cmbIsolante1
        '
        Me.cmbIsolante1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbIsolante1.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbIsolante1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbIsolante1.ButtonDropDown.Visible = True
        Me.cmbIsolante1.Columns.Add(Me.ColumnHeader1)
        Me.cmbIsolante1.Columns.Add(Me.ColumnHeader2)
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbIsolante1, 4)
        Me.cmbIsolante1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbIsolante1.Enabled = False
        Me.cmbIsolante1.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbIsolante1.GridRowLines = True
        Me.cmbIsolante1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbIsolante1.Location = New System.Drawing.Point(120, 3)
        Me.cmbIsolante1.Name = "cmbIsolante1"
        Me.cmbIsolante1.Size = New System.Drawing.Size(586, 25)
        Me.cmbIsolante1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIsolante1.TabIndex = 1
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'txtSIso1
        '
        Me.txtSIso1.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtSIso1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSIso1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSIso1.Enabled = False
        Me.txtSIso1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSIso1.Location = New System.Drawing.Point(120, 34)
        Me.txtSIso1.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSIso1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSIso1.Name = "txtSIso1"
        Me.txtSIso1.Size = New System.Drawing.Size(60, 25)
        Me.txtSIso1.TabIndex = 2
        Me.txtSIso1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSIso1.ThemeName = "Metro"
        Me.txtSIso1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSIso1.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lblPosIsolantePilastro
        '
        Me.lblPosIsolantePilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPosIsolantePilastro.AutoSize = True
        Me.lblPosIsolantePilastro.Enabled = False
        Me.lblPosIsolantePilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPosIsolantePilastro.Location = New System.Drawing.Point(3, 68)
        Me.lblPosIsolantePilastro.Name = "lblPosIsolantePilastro"
        Me.lblPosIsolantePilastro.Size = New System.Drawing.Size(65, 19)
        Me.lblPosIsolantePilastro.TabIndex = 27
        Me.lblPosIsolantePilastro.Text = "Posizione"
        Me.lblPosIsolantePilastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFasciatura1
        '
        Me.lblFasciatura1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFasciatura1.AutoSize = True
        Me.lblFasciatura1.Enabled = False
        Me.lblFasciatura1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFasciatura1.Location = New System.Drawing.Point(3, 99)
        Me.lblFasciatura1.Name = "lblFasciatura1"
        Me.lblFasciatura1.Size = New System.Drawing.Size(70, 19)
        Me.lblFasciatura1.TabIndex = 29
        Me.lblFasciatura1.Text = "Fasciatura"
        Me.lblFasciatura1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLFasciatura1
        '
        Me.txtLFasciatura1.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtLFasciatura1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLFasciatura1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLFasciatura1.Enabled = False
        Me.txtLFasciatura1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLFasciatura1.Location = New System.Drawing.Point(120, 127)
        Me.txtLFasciatura1.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLFasciatura1.Name = "txtLFasciatura1"
        Me.txtLFasciatura1.Size = New System.Drawing.Size(60, 25)
        Me.txtLFasciatura1.TabIndex = 5
        Me.txtLFasciatura1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLFasciatura1.ThemeName = "Metro"
        Me.txtLFasciatura1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtLFasciatura1.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lbl_L_UM_Fasciatura1
        '
        Me.lbl_L_UM_Fasciatura1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_L_UM_Fasciatura1.AutoSize = True
        Me.lbl_L_UM_Fasciatura1.Enabled = False
        Me.lbl_L_UM_Fasciatura1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_L_UM_Fasciatura1.Location = New System.Drawing.Point(186, 130)
        Me.lbl_L_UM_Fasciatura1.Name = "lbl_L_UM_Fasciatura1"
        Me.lbl_L_UM_Fasciatura1.Size = New System.Drawing.Size(33, 19)
        Me.lbl_L_UM_Fasciatura1.TabIndex = 19
        Me.lbl_L_UM_Fasciatura1.Text = "mm"
        '
        'lbl_L_Fasciatura1
        '
        Me.lbl_L_Fasciatura1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_L_Fasciatura1.AutoSize = True
        Me.lbl_L_Fasciatura1.Enabled = False
        Me.lbl_L_Fasciatura1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_L_Fasciatura1.Location = New System.Drawing.Point(3, 130)
        Me.lbl_L_Fasciatura1.Name = "lbl_L_Fasciatura1"
        Me.lbl_L_Fasciatura1.Size = New System.Drawing.Size(31, 19)
        Me.lbl_L_Fasciatura1.TabIndex = 29
        Me.lbl_L_Fasciatura1.Text = "LF1"
        Me.lbl_L_Fasciatura1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbfasciatura1
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbfasciatura1, 4)
        Me.cmbfasciatura1.DisplayMember = "Text"
        Me.cmbfasciatura1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbfasciatura1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfasciatura1.Enabled = False
        Me.cmbfasciatura1.ForeColor = System.Drawing.Color.Black
        Me.cmbfasciatura1.FormattingEnabled = True
        Me.cmbfasciatura1.ItemHeight = 19
        Me.cmbfasciatura1.Location = New System.Drawing.Point(120, 96)
        Me.cmbfasciatura1.Name = "cmbfasciatura1"
        Me.cmbfasciatura1.Size = New System.Drawing.Size(192, 25)
        Me.cmbfasciatura1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbfasciatura1.TabIndex = 4
        '
        'chkIsolamento2
        '
        Me.chkIsolamento2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkIsolamento2.AutoSize = True
        '
        '
        '
        Me.chkIsolamento2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIsolamento2.Enabled = False
        Me.chkIsolamento2.Location = New System.Drawing.Point(3, 180)
        Me.chkIsolamento2.Name = "chkIsolamento2"
        Me.chkIsolamento2.Size = New System.Drawing.Size(111, 20)
        Me.chkIsolamento2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIsolamento2.TabIndex = 6
        Me.chkIsolamento2.Text = "Secondo strato"
        '
        'cmbIsolante2
        '
        Me.cmbIsolante2.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbIsolante2.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbIsolante2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbIsolante2.ButtonDropDown.Visible = True
        Me.cmbIsolante2.Columns.Add(Me.ColumnHeader3)
        Me.cmbIsolante2.Columns.Add(Me.ColumnHeader4)
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbIsolante2, 4)
        Me.cmbIsolante2.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbIsolante2.Enabled = False
        Me.cmbIsolante2.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbIsolante2.GridRowLines = True
        Me.cmbIsolante2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbIsolante2.Location = New System.Drawing.Point(120, 178)
        Me.cmbIsolante2.Name = "cmbIsolante2"
        Me.cmbIsolante2.Size = New System.Drawing.Size(586, 25)
        Me.cmbIsolante2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIsolante2.TabIndex = 7
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'lblS2
        '
        Me.lblS2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblS2.AutoSize = True
        Me.lblS2.Enabled = False
        Me.lblS2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblS2.Location = New System.Drawing.Point(3, 212)
        Me.lblS2.Name = "lblS2"
        Me.lblS2.Size = New System.Drawing.Size(82, 19)
        Me.lblS2.TabIndex = 17
        Me.lblS2.Text = "Spessore S2"
        Me.lblS2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSIso2
        '
        Me.txtSIso2.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtSIso2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSIso2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSIso2.Enabled = False
        Me.txtSIso2.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSIso2.Location = New System.Drawing.Point(120, 209)
        Me.txtSIso2.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSIso2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSIso2.Name = "txtSIso2"
        Me.txtSIso2.Size = New System.Drawing.Size(60, 25)
        Me.txtSIso2.TabIndex = 6
        Me.txtSIso2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSIso2.ThemeName = "Metro"
        Me.txtSIso2.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtSIso2.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lblFasciatura2
        '
        Me.lblFasciatura2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFasciatura2.AutoSize = True
        Me.lblFasciatura2.Enabled = False
        Me.lblFasciatura2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFasciatura2.Location = New System.Drawing.Point(3, 243)
        Me.lblFasciatura2.Name = "lblFasciatura2"
        Me.lblFasciatura2.Size = New System.Drawing.Size(70, 19)
        Me.lblFasciatura2.TabIndex = 29
        Me.lblFasciatura2.Text = "Fasciatura"
        Me.lblFasciatura2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbfasciatura2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbfasciatura2, 4)
        Me.cmbfasciatura2.DisplayMember = "Text"
        Me.cmbfasciatura2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbfasciatura2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfasciatura2.Enabled = False
        Me.cmbfasciatura2.ForeColor = System.Drawing.Color.Black
        Me.cmbfasciatura2.FormattingEnabled = True
        Me.cmbfasciatura2.ItemHeight = 19
        Me.cmbfasciatura2.Location = New System.Drawing.Point(120, 240)
        Me.cmbfasciatura2.Name = "cmbfasciatura2"
        Me.cmbfasciatura2.Size = New System.Drawing.Size(192, 25)
        Me.cmbfasciatura2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbfasciatura2.TabIndex = 9
        '
        'lbl_L_Fasciatura2
        '
        Me.lbl_L_Fasciatura2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_L_Fasciatura2.AutoSize = True
        Me.lbl_L_Fasciatura2.Enabled = False
        Me.lbl_L_Fasciatura2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_L_Fasciatura2.Location = New System.Drawing.Point(3, 274)
        Me.lbl_L_Fasciatura2.Name = "lbl_L_Fasciatura2"
        Me.lbl_L_Fasciatura2.Size = New System.Drawing.Size(31, 19)
        Me.lbl_L_Fasciatura2.TabIndex = 29
        Me.lbl_L_Fasciatura2.Text = "LF2"
        Me.lbl_L_Fasciatura2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLFasciatura2
        '
        Me.txtLFasciatura2.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtLFasciatura2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLFasciatura2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLFasciatura2.Enabled = False
        Me.txtLFasciatura2.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLFasciatura2.Location = New System.Drawing.Point(120, 271)
        Me.txtLFasciatura2.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLFasciatura2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLFasciatura2.Name = "txtLFasciatura2"
        Me.txtLFasciatura2.Size = New System.Drawing.Size(60, 25)
        Me.txtLFasciatura2.TabIndex = 10
        Me.txtLFasciatura2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLFasciatura2.ThemeName = "Metro"
        Me.txtLFasciatura2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtLFasciatura2.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lbl_L_UM_Fasciatura2
        '
        Me.lbl_L_UM_Fasciatura2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_L_UM_Fasciatura2.AutoSize = True
        Me.lbl_L_UM_Fasciatura2.Enabled = False
        Me.lbl_L_UM_Fasciatura2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_L_UM_Fasciatura2.Location = New System.Drawing.Point(186, 274)
        Me.lbl_L_UM_Fasciatura2.Name = "lbl_L_UM_Fasciatura2"
        Me.lbl_L_UM_Fasciatura2.Size = New System.Drawing.Size(33, 19)
        Me.lbl_L_UM_Fasciatura2.TabIndex = 19
        Me.lbl_L_UM_Fasciatura2.Text = "mm"
        '
        'lbl_UM_S2
        '
        Me.lbl_UM_S2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_UM_S2.AutoSize = True
        Me.lbl_UM_S2.Enabled = False
        Me.lbl_UM_S2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_UM_S2.Location = New System.Drawing.Point(186, 212)
        Me.lbl_UM_S2.Name = "lbl_UM_S2"
        Me.lbl_UM_S2.Size = New System.Drawing.Size(33, 19)
        Me.lbl_UM_S2.TabIndex = 30
        Me.lbl_UM_S2.Text = "mm"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(225, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 19)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Spessore strato di isolamento"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(225, 274)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 19)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Lunghezza della fasciatura sul lato"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(225, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 19)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Spessore strato di isolamento"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(225, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Lunghezza della fasciatura sul lato"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelImgIsolamento
        '
        Me.PanelImgIsolamento.BackgroundImage = Global.PONTITERMICI.My.Resources.Resources.parete_06
        Me.PanelImgIsolamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelImgIsolamento.Location = New System.Drawing.Point(3, 308)
        Me.PanelImgIsolamento.Name = "PanelImgIsolamento"
        Me.PanelImgIsolamento.Size = New System.Drawing.Size(628, 138)
        Me.PanelImgIsolamento.TabIndex = 12
        Me.PanelImgIsolamento.Visible = False
        '
        'ctrWizard_Isolamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Name = "ctrWizard_Isolamento"
        Me.Size = New System.Drawing.Size(838, 592)
        Me.Panel2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.txtSIso1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLFasciatura1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSIso2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLFasciatura2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents chkIsolamento1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblS1 As Label
    Friend WithEvents lbl_UM_S1 As Label
    Friend WithEvents cmbPosizioneIsolante1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIsolante1 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents txtSIso1 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblPosIsolantePilastro As Label
    Friend WithEvents lblFasciatura1 As Label
    Friend WithEvents txtLFasciatura1 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lbl_L_UM_Fasciatura1 As Label
    Friend WithEvents lbl_L_Fasciatura1 As Label
    Friend WithEvents cmbfasciatura1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkIsolamento2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbIsolante2 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents lblS2 As Label
    Friend WithEvents txtSIso2 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblFasciatura2 As Label
    Friend WithEvents cmbfasciatura2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lbl_L_Fasciatura2 As Label
    Friend WithEvents txtLFasciatura2 As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lbl_L_UM_Fasciatura2 As Label
    Friend WithEvents lbl_UM_S2 As Label
    Friend WithEvents PanelImgIsolamento As Panel
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
