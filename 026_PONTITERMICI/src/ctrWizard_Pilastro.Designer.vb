<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Pilastro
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAngoloRientrante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkPilastro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbMaterialePilastro = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.lblMatPilastro = New System.Windows.Forms.Label()
        Me.lblLPilastro = New System.Windows.Forms.Label()
        Me.txtLPilastro = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMLPilastro = New System.Windows.Forms.Label()
        Me.lblLMin = New System.Windows.Forms.Label()
        Me.lblHPilastro = New System.Windows.Forms.Label()
        Me.txtHPilastro = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMHPilastro = New System.Windows.Forms.Label()
        Me.lblHMin = New System.Windows.Forms.Label()
        Me.chkRiv_EsternoPilastro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtIntonacoEPilastro = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMRivEPilastro = New System.Windows.Forms.Label()
        Me.cmbMaterialeEsternoPilastro = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.chkRiv_InternoPilastro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtIntonacoIPilastro = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMRivIPil = New System.Windows.Forms.Label()
        Me.cmbMaterialeInternoPilastro = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelImgStruttura = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtLPilastro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHPilastro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIntonacoEPilastro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIntonacoIPilastro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.chkAngoloRientrante)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(872, 519)
        Me.Panel1.TabIndex = 1
        '
        'chkAngoloRientrante
        '
        Me.chkAngoloRientrante.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAngoloRientrante.AutoSize = True
        Me.chkAngoloRientrante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAngoloRientrante.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAngoloRientrante.Location = New System.Drawing.Point(65, 478)
        Me.chkAngoloRientrante.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkAngoloRientrante.Name = "chkAngoloRientrante"
        Me.chkAngoloRientrante.Size = New System.Drawing.Size(126, 20)
        Me.chkAngoloRientrante.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.chkAngoloRientrante.TabIndex = 13
        Me.chkAngoloRientrante.Text = "Angolo rientrante"
        Me.chkAngoloRientrante.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelImgStruttura)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(24, 24)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(834, 450)
        Me.FlowLayoutPanel1.TabIndex = 12
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkPilastro, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbMaterialePilastro, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMatPilastro, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLPilastro, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLPilastro, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMLPilastro, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLMin, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHPilastro, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtHPilastro, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMHPilastro, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHMin, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRiv_EsternoPilastro, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIntonacoEPilastro, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMRivEPilastro, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbMaterialeEsternoPilastro, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRiv_InternoPilastro, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIntonacoIPilastro, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMRivIPil, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbMaterialeInternoPilastro, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(795, 210)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'chkPilastro
        '
        Me.chkPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPilastro.AutoSize = True
        Me.chkPilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPilastro.Location = New System.Drawing.Point(3, 3)
        Me.chkPilastro.Name = "chkPilastro"
        Me.chkPilastro.Size = New System.Drawing.Size(66, 20)
        Me.chkPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.chkPilastro.TabIndex = 0
        Me.chkPilastro.Text = "Pilastro"
        '
        'cmbMaterialePilastro
        '
        Me.cmbMaterialePilastro.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMaterialePilastro.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMaterialePilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMaterialePilastro.ButtonDropDown.Visible = True
        Me.cmbMaterialePilastro.Columns.Add(Me.ColumnHeader1)
        Me.cmbMaterialePilastro.Columns.Add(Me.ColumnHeader4)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbMaterialePilastro, 3)
        Me.cmbMaterialePilastro.Enabled = False
        Me.cmbMaterialePilastro.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbMaterialePilastro.GridRowLines = True
        Me.cmbMaterialePilastro.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMaterialePilastro.Location = New System.Drawing.Point(105, 29)
        Me.cmbMaterialePilastro.Name = "cmbMaterialePilastro"
        Me.cmbMaterialePilastro.Size = New System.Drawing.Size(665, 25)
        Me.cmbMaterialePilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbMaterialePilastro.TabIndex = 1
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'lblMatPilastro
        '
        Me.lblMatPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMatPilastro.AutoSize = True
        Me.lblMatPilastro.Enabled = False
        Me.lblMatPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMatPilastro.Location = New System.Drawing.Point(3, 32)
        Me.lblMatPilastro.Name = "lblMatPilastro"
        Me.lblMatPilastro.Size = New System.Drawing.Size(66, 19)
        Me.lblMatPilastro.TabIndex = 16
        Me.lblMatPilastro.Text = "Materiale"
        Me.lblMatPilastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLPilastro
        '
        Me.lblLPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLPilastro.AutoSize = True
        Me.lblLPilastro.Enabled = False
        Me.lblLPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLPilastro.Location = New System.Drawing.Point(3, 63)
        Me.lblLPilastro.Name = "lblLPilastro"
        Me.lblLPilastro.Size = New System.Drawing.Size(70, 19)
        Me.lblLPilastro.TabIndex = 15
        Me.lblLPilastro.Text = "Larghezza"
        Me.lblLPilastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLPilastro
        '
        Me.txtLPilastro.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtLPilastro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLPilastro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLPilastro.DecimalPlaces = 1
        Me.txtLPilastro.Enabled = False
        Me.txtLPilastro.Location = New System.Drawing.Point(105, 60)
        Me.txtLPilastro.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLPilastro.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLPilastro.Name = "txtLPilastro"
        Me.txtLPilastro.Size = New System.Drawing.Size(60, 25)
        Me.txtLPilastro.TabIndex = 2
        Me.txtLPilastro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLPilastro.ThemeName = "Metro"
        Me.txtLPilastro.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLPilastro.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2016White
        '
        'lblUMLPilastro
        '
        Me.lblUMLPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMLPilastro.AutoSize = True
        Me.lblUMLPilastro.Enabled = False
        Me.lblUMLPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMLPilastro.Location = New System.Drawing.Point(171, 63)
        Me.lblUMLPilastro.Name = "lblUMLPilastro"
        Me.lblUMLPilastro.Size = New System.Drawing.Size(27, 19)
        Me.lblUMLPilastro.TabIndex = 19
        Me.lblUMLPilastro.Text = "cm"
        '
        'lblLMin
        '
        Me.lblLMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLMin.AutoSize = True
        Me.lblLMin.Enabled = False
        Me.lblLMin.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblLMin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLMin.Location = New System.Drawing.Point(210, 63)
        Me.lblLMin.Name = "lblLMin"
        Me.lblLMin.Size = New System.Drawing.Size(71, 19)
        Me.lblLMin.TabIndex = 20
        Me.lblLMin.Text = "Larghezza"
        Me.lblLMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLMin.Visible = False
        '
        'lblHPilastro
        '
        Me.lblHPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHPilastro.AutoSize = True
        Me.lblHPilastro.Enabled = False
        Me.lblHPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHPilastro.Location = New System.Drawing.Point(3, 94)
        Me.lblHPilastro.Name = "lblHPilastro"
        Me.lblHPilastro.Size = New System.Drawing.Size(52, 19)
        Me.lblHPilastro.TabIndex = 15
        Me.lblHPilastro.Text = "Altezza"
        Me.lblHPilastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHPilastro
        '
        Me.txtHPilastro.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtHPilastro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHPilastro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHPilastro.DecimalPlaces = 1
        Me.txtHPilastro.Enabled = False
        Me.txtHPilastro.Location = New System.Drawing.Point(105, 91)
        Me.txtHPilastro.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHPilastro.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHPilastro.Name = "txtHPilastro"
        Me.txtHPilastro.Size = New System.Drawing.Size(60, 25)
        Me.txtHPilastro.TabIndex = 3
        Me.txtHPilastro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHPilastro.ThemeName = "Metro"
        Me.txtHPilastro.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtHPilastro.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2016White
        '
        'lblUMHPilastro
        '
        Me.lblUMHPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMHPilastro.AutoSize = True
        Me.lblUMHPilastro.Enabled = False
        Me.lblUMHPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMHPilastro.Location = New System.Drawing.Point(171, 94)
        Me.lblUMHPilastro.Name = "lblUMHPilastro"
        Me.lblUMHPilastro.Size = New System.Drawing.Size(27, 19)
        Me.lblUMHPilastro.TabIndex = 19
        Me.lblUMHPilastro.Text = "cm"
        '
        'lblHMin
        '
        Me.lblHMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHMin.AutoSize = True
        Me.lblHMin.Enabled = False
        Me.lblHMin.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblHMin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHMin.Location = New System.Drawing.Point(210, 94)
        Me.lblHMin.Name = "lblHMin"
        Me.lblHMin.Size = New System.Drawing.Size(71, 19)
        Me.lblHMin.TabIndex = 20
        Me.lblHMin.Text = "Larghezza"
        Me.lblHMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHMin.Visible = False
        '
        'chkRiv_EsternoPilastro
        '
        Me.chkRiv_EsternoPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRiv_EsternoPilastro.AutoSize = True
        Me.chkRiv_EsternoPilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiv_EsternoPilastro.Checked = True
        Me.chkRiv_EsternoPilastro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRiv_EsternoPilastro.CheckValue = "Y"
        Me.chkRiv_EsternoPilastro.Enabled = False
        Me.chkRiv_EsternoPilastro.Location = New System.Drawing.Point(3, 153)
        Me.chkRiv_EsternoPilastro.Name = "chkRiv_EsternoPilastro"
        Me.chkRiv_EsternoPilastro.Size = New System.Drawing.Size(66, 20)
        Me.chkRiv_EsternoPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.chkRiv_EsternoPilastro.TabIndex = 4
        Me.chkRiv_EsternoPilastro.Text = "Esterno"
        '
        'txtIntonacoEPilastro
        '
        Me.txtIntonacoEPilastro.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtIntonacoEPilastro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtIntonacoEPilastro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIntonacoEPilastro.Enabled = False
        Me.txtIntonacoEPilastro.Location = New System.Drawing.Point(105, 151)
        Me.txtIntonacoEPilastro.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtIntonacoEPilastro.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtIntonacoEPilastro.Name = "txtIntonacoEPilastro"
        Me.txtIntonacoEPilastro.Size = New System.Drawing.Size(60, 25)
        Me.txtIntonacoEPilastro.TabIndex = 5
        Me.txtIntonacoEPilastro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIntonacoEPilastro.ThemeName = "Metro"
        Me.txtIntonacoEPilastro.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtIntonacoEPilastro.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2016White
        '
        'lblUMRivEPilastro
        '
        Me.lblUMRivEPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMRivEPilastro.AutoSize = True
        Me.lblUMRivEPilastro.Enabled = False
        Me.lblUMRivEPilastro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMRivEPilastro.Location = New System.Drawing.Point(171, 154)
        Me.lblUMRivEPilastro.Name = "lblUMRivEPilastro"
        Me.lblUMRivEPilastro.Size = New System.Drawing.Size(33, 19)
        Me.lblUMRivEPilastro.TabIndex = 19
        Me.lblUMRivEPilastro.Text = "mm"
        '
        'cmbMaterialeEsternoPilastro
        '
        Me.cmbMaterialeEsternoPilastro.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMaterialeEsternoPilastro.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMaterialeEsternoPilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMaterialeEsternoPilastro.ButtonDropDown.Visible = True
        Me.cmbMaterialeEsternoPilastro.Columns.Add(Me.ColumnHeader2)
        Me.cmbMaterialeEsternoPilastro.Columns.Add(Me.ColumnHeader5)
        Me.cmbMaterialeEsternoPilastro.Enabled = False
        Me.cmbMaterialeEsternoPilastro.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbMaterialeEsternoPilastro.GridRowLines = True
        Me.cmbMaterialeEsternoPilastro.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMaterialeEsternoPilastro.Location = New System.Drawing.Point(210, 151)
        Me.cmbMaterialeEsternoPilastro.Name = "cmbMaterialeEsternoPilastro"
        Me.cmbMaterialeEsternoPilastro.Size = New System.Drawing.Size(562, 25)
        Me.cmbMaterialeEsternoPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbMaterialeEsternoPilastro.TabIndex = 6
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "Column"
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'chkRiv_InternoPilastro
        '
        Me.chkRiv_InternoPilastro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRiv_InternoPilastro.AutoSize = True
        Me.chkRiv_InternoPilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiv_InternoPilastro.Checked = True
        Me.chkRiv_InternoPilastro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRiv_InternoPilastro.CheckValue = "Y"
        Me.chkRiv_InternoPilastro.Enabled = False
        Me.chkRiv_InternoPilastro.Location = New System.Drawing.Point(3, 184)
        Me.chkRiv_InternoPilastro.Name = "chkRiv_InternoPilastro"
        Me.chkRiv_InternoPilastro.Size = New System.Drawing.Size(65, 20)
        Me.chkRiv_InternoPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.chkRiv_InternoPilastro.TabIndex = 7
        Me.chkRiv_InternoPilastro.Text = "Interno"
        '
        'txtIntonacoIPilastro
        '
        Me.txtIntonacoIPilastro.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtIntonacoIPilastro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtIntonacoIPilastro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIntonacoIPilastro.Enabled = False
        Me.txtIntonacoIPilastro.Location = New System.Drawing.Point(105, 182)
        Me.txtIntonacoIPilastro.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtIntonacoIPilastro.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtIntonacoIPilastro.Name = "txtIntonacoIPilastro"
        Me.txtIntonacoIPilastro.Size = New System.Drawing.Size(60, 25)
        Me.txtIntonacoIPilastro.TabIndex = 8
        Me.txtIntonacoIPilastro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIntonacoIPilastro.ThemeName = "Metro"
        Me.txtIntonacoIPilastro.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtIntonacoIPilastro.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2016White
        '
        'lblUMRivIPil
        '
        Me.lblUMRivIPil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMRivIPil.AutoSize = True
        Me.lblUMRivIPil.Enabled = False
        Me.lblUMRivIPil.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMRivIPil.Location = New System.Drawing.Point(171, 185)
        Me.lblUMRivIPil.Name = "lblUMRivIPil"
        Me.lblUMRivIPil.Size = New System.Drawing.Size(33, 19)
        Me.lblUMRivIPil.TabIndex = 19
        Me.lblUMRivIPil.Text = "mm"
        '
        'cmbMaterialeInternoPilastro
        '
        Me.cmbMaterialeInternoPilastro.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMaterialeInternoPilastro.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMaterialeInternoPilastro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMaterialeInternoPilastro.ButtonDropDown.Visible = True
        Me.cmbMaterialeInternoPilastro.Columns.Add(Me.ColumnHeader3)
        Me.cmbMaterialeInternoPilastro.Columns.Add(Me.ColumnHeader6)
        Me.cmbMaterialeInternoPilastro.Enabled = False
        Me.cmbMaterialeInternoPilastro.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbMaterialeInternoPilastro.GridRowLines = True
        Me.cmbMaterialeInternoPilastro.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMaterialeInternoPilastro.Location = New System.Drawing.Point(210, 182)
        Me.cmbMaterialeInternoPilastro.Name = "cmbMaterialeInternoPilastro"
        Me.cmbMaterialeInternoPilastro.Size = New System.Drawing.Size(562, 25)
        Me.cmbMaterialeInternoPilastro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbMaterialeInternoPilastro.TabIndex = 9
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "Column"
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(96, 29)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "RIVESTIMENTI"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelImgStruttura
        '
        Me.PanelImgStruttura.BackgroundImage = My.Resources._00_quote
        Me.PanelImgStruttura.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImgStruttura.Location = New System.Drawing.Point(3, 219)
        Me.PanelImgStruttura.Name = "PanelImgStruttura"
        Me.PanelImgStruttura.Size = New System.Drawing.Size(575, 160)
        Me.PanelImgStruttura.TabIndex = 11
        '
        'ctrWizard_Pilastro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ctrWizard_Pilastro"
        Me.Size = New System.Drawing.Size(872, 519)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtLPilastro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHPilastro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIntonacoEPilastro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIntonacoIPilastro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PanelImgStruttura As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkRiv_EsternoPilastro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblUMLPilastro As Label
    Friend WithEvents txtLPilastro As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtIntonacoEPilastro As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtIntonacoIPilastro As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblUMRivEPilastro As Label
    Friend WithEvents lblUMRivIPil As Label
    Friend WithEvents cmbMaterialeEsternoPilastro As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents cmbMaterialeInternoPilastro As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents chkRiv_InternoPilastro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblLPilastro As Label
    Friend WithEvents cmbMaterialePilastro As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents lblMatPilastro As Label
    Friend WithEvents chkPilastro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblHPilastro As Label
    Friend WithEvents lblUMHPilastro As Label
    Friend WithEvents txtHPilastro As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblLMin As Label
    Friend WithEvents lblHMin As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents chkAngoloRientrante As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As Label
End Class
