<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Strutture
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
        Me.PanelStrutture = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtrView_Opaca1 = New TERMOLOG.Archivi.ctrView_Opaca()
        Me.cmbStrutturaTerziaria = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader10 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader11 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader12 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.cmbStrutturaSecondaria = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader4 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader5 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader6 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.cmbStrutturaPrimaria = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader2 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.ColumnHeader3 = CType(New DevComponents.AdvTree.ColumnHeader(), DevComponents.AdvTree.ColumnHeader)
        Me.lblStrutturaPrincipale = New System.Windows.Forms.Label()
        Me.lblStrutturaSecondaria = New System.Windows.Forms.Label()
        Me.lblStrutturaTerza = New System.Windows.Forms.Label()
        Me.PanelSolaio = New System.Windows.Forms.Panel()
        Me.txtCompenetrazioneSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrView_Opaca2 = New TERMOLOG.Archivi.ctrView_Opaca()
        Me.CtrView_Opaca3 = New TERMOLOG.Archivi.ctrView_Opaca()
        Me.PanelStrutture.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelSolaio.SuspendLayout()
        CType(Me.txtCompenetrazioneSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWait.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelStrutture
        '
        Me.PanelStrutture.BackColor = System.Drawing.Color.White
        Me.PanelStrutture.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelStrutture.Controls.Add(Me.PanelWait)
        Me.PanelStrutture.Controls.Add(Me.LabelX2)
        Me.PanelStrutture.Controls.Add(Me.LabelX1)
        Me.PanelStrutture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelStrutture.Location = New System.Drawing.Point(0, 0)
        Me.PanelStrutture.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelStrutture.Name = "PanelStrutture"
        Me.PanelStrutture.Size = New System.Drawing.Size(745, 526)
        Me.PanelStrutture.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtrView_Opaca1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStrutturaTerziaria, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStrutturaSecondaria, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStrutturaPrimaria, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStrutturaPrincipale, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStrutturaSecondaria, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStrutturaTerza, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSolaio, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CtrView_Opaca2, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CtrView_Opaca3, 1, 9)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(24, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 501)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'CtrView_Opaca1
        '
        Me.CtrView_Opaca1.BackColor = System.Drawing.Color.White
        Me.CtrView_Opaca1.cmbStrutture = Nothing
        Me.CtrView_Opaca1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrView_Opaca1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrView_Opaca1.Location = New System.Drawing.Point(85, 43)
        Me.CtrView_Opaca1.Modificato = False
        Me.CtrView_Opaca1.Name = "CtrView_Opaca1"
        Me.CtrView_Opaca1.Size = New System.Drawing.Size(277, 111)
        Me.CtrView_Opaca1.StrutturaDaDisegnare = Nothing
        Me.CtrView_Opaca1.TabIndex = 2
        '
        'cmbStrutturaTerziaria
        '
        Me.cmbStrutturaTerziaria.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStrutturaTerziaria.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbStrutturaTerziaria.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbStrutturaTerziaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbStrutturaTerziaria.ButtonDropDown.Visible = True
        Me.cmbStrutturaTerziaria.Columns.Add(Me.ColumnHeader10)
        Me.cmbStrutturaTerziaria.Columns.Add(Me.ColumnHeader11)
        Me.cmbStrutturaTerziaria.Columns.Add(Me.ColumnHeader12)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbStrutturaTerziaria, 2)
        Me.cmbStrutturaTerziaria.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbStrutturaTerziaria.GridRowLines = True
        Me.cmbStrutturaTerziaria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbStrutturaTerziaria.Location = New System.Drawing.Point(85, 307)
        Me.cmbStrutturaTerziaria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbStrutturaTerziaria.Name = "cmbStrutturaTerziaria"
        Me.cmbStrutturaTerziaria.Size = New System.Drawing.Size(631, 32)
        Me.cmbStrutturaTerziaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStrutturaTerziaria.TabIndex = 36
        Me.cmbStrutturaTerziaria.Visible = False
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        Me.ColumnHeader10.Text = "Column"
        Me.ColumnHeader10.Width.Absolute = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        Me.ColumnHeader11.Text = "Column"
        Me.ColumnHeader11.Width.Absolute = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        Me.ColumnHeader12.Text = "Column"
        Me.ColumnHeader12.Width.Absolute = 150
        '
        'cmbStrutturaSecondaria
        '
        Me.cmbStrutturaSecondaria.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStrutturaSecondaria.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbStrutturaSecondaria.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbStrutturaSecondaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbStrutturaSecondaria.ButtonDropDown.Visible = True
        Me.cmbStrutturaSecondaria.Columns.Add(Me.ColumnHeader4)
        Me.cmbStrutturaSecondaria.Columns.Add(Me.ColumnHeader5)
        Me.cmbStrutturaSecondaria.Columns.Add(Me.ColumnHeader6)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbStrutturaSecondaria, 2)
        Me.cmbStrutturaSecondaria.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbStrutturaSecondaria.GridRowLines = True
        Me.cmbStrutturaSecondaria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbStrutturaSecondaria.Location = New System.Drawing.Point(85, 161)
        Me.cmbStrutturaSecondaria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbStrutturaSecondaria.Name = "cmbStrutturaSecondaria"
        Me.cmbStrutturaSecondaria.Size = New System.Drawing.Size(631, 32)
        Me.cmbStrutturaSecondaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStrutturaSecondaria.TabIndex = 3
        Me.cmbStrutturaSecondaria.Visible = False
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "Column"
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "Column"
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'cmbStrutturaPrimaria
        '
        Me.cmbStrutturaPrimaria.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStrutturaPrimaria.AntiAlias = True
        Me.cmbStrutturaPrimaria.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbStrutturaPrimaria.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbStrutturaPrimaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbStrutturaPrimaria.ButtonCustom.Tooltip = "Modifica questa struttura"
        Me.cmbStrutturaPrimaria.ButtonCustom.Visible = True
        Me.cmbStrutturaPrimaria.ButtonCustom2.Tooltip = "Crea una nuova struttura"
        Me.cmbStrutturaPrimaria.ButtonCustom2.Visible = True
        Me.cmbStrutturaPrimaria.ButtonDropDown.Visible = True
        Me.cmbStrutturaPrimaria.Columns.Add(Me.ColumnHeader1)
        Me.cmbStrutturaPrimaria.Columns.Add(Me.ColumnHeader2)
        Me.cmbStrutturaPrimaria.Columns.Add(Me.ColumnHeader3)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbStrutturaPrimaria, 2)
        Me.cmbStrutturaPrimaria.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbStrutturaPrimaria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbStrutturaPrimaria.Location = New System.Drawing.Point(85, 4)
        Me.cmbStrutturaPrimaria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbStrutturaPrimaria.Name = "cmbStrutturaPrimaria"
        Me.cmbStrutturaPrimaria.Size = New System.Drawing.Size(631, 32)
        Me.cmbStrutturaPrimaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStrutturaPrimaria.TabIndex = 0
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
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'lblStrutturaPrincipale
        '
        Me.lblStrutturaPrincipale.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStrutturaPrincipale.AutoSize = True
        Me.lblStrutturaPrincipale.BackColor = System.Drawing.Color.White
        Me.lblStrutturaPrincipale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblStrutturaPrincipale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStrutturaPrincipale.Location = New System.Drawing.Point(3, 10)
        Me.lblStrutturaPrincipale.Name = "lblStrutturaPrincipale"
        Me.lblStrutturaPrincipale.Size = New System.Drawing.Size(76, 19)
        Me.lblStrutturaPrincipale.TabIndex = 8
        Me.lblStrutturaPrincipale.Text = "Struttura 1"
        Me.lblStrutturaPrincipale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStrutturaSecondaria
        '
        Me.lblStrutturaSecondaria.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStrutturaSecondaria.AutoSize = True
        Me.lblStrutturaSecondaria.BackColor = System.Drawing.Color.White
        Me.lblStrutturaSecondaria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblStrutturaSecondaria.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStrutturaSecondaria.Location = New System.Drawing.Point(3, 167)
        Me.lblStrutturaSecondaria.Name = "lblStrutturaSecondaria"
        Me.lblStrutturaSecondaria.Size = New System.Drawing.Size(76, 19)
        Me.lblStrutturaSecondaria.TabIndex = 23
        Me.lblStrutturaSecondaria.Text = "Pavimento"
        Me.lblStrutturaSecondaria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStrutturaSecondaria.Visible = False
        '
        'lblStrutturaTerza
        '
        Me.lblStrutturaTerza.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStrutturaTerza.AutoSize = True
        Me.lblStrutturaTerza.BackColor = System.Drawing.Color.White
        Me.lblStrutturaTerza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblStrutturaTerza.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStrutturaTerza.Location = New System.Drawing.Point(3, 313)
        Me.lblStrutturaTerza.Name = "lblStrutturaTerza"
        Me.lblStrutturaTerza.Size = New System.Drawing.Size(76, 19)
        Me.lblStrutturaTerza.TabIndex = 23
        Me.lblStrutturaTerza.Text = "Struttura 3"
        Me.lblStrutturaTerza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStrutturaTerza.Visible = False
        '
        'PanelSolaio
        '
        Me.PanelSolaio.Controls.Add(Me.txtCompenetrazioneSecondaria)
        Me.PanelSolaio.Controls.Add(Me.Label3)
        Me.PanelSolaio.Controls.Add(Me.Label2)
        Me.PanelSolaio.Location = New System.Drawing.Point(368, 200)
        Me.PanelSolaio.Name = "PanelSolaio"
        Me.PanelSolaio.Size = New System.Drawing.Size(338, 100)
        Me.PanelSolaio.TabIndex = 38
        Me.PanelSolaio.Visible = False
        '
        'txtCompenetrazioneSecondaria
        '
        Me.txtCompenetrazioneSecondaria.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCompenetrazioneSecondaria.BeforeTouchSize = New System.Drawing.Size(60, 25)
        Me.txtCompenetrazioneSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCompenetrazioneSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompenetrazioneSecondaria.Location = New System.Drawing.Point(220, 37)
        Me.txtCompenetrazioneSecondaria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCompenetrazioneSecondaria.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtCompenetrazioneSecondaria.Minimum = New Decimal(New Integer() {70, 0, 0, -2147483648})
        Me.txtCompenetrazioneSecondaria.Name = "txtCompenetrazioneSecondaria"
        Me.txtCompenetrazioneSecondaria.Size = New System.Drawing.Size(60, 25)
        Me.txtCompenetrazioneSecondaria.TabIndex = 2
        Me.txtCompenetrazioneSecondaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCompenetrazioneSecondaria.ThemeName = "Metro"
        Me.txtCompenetrazioneSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(286, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "mm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Compenetrazione con la parete"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel1.AutoSize = True
        Me.Panel1.Location = New System.Drawing.Point(368, 98)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(0, 0)
        Me.Panel1.TabIndex = 35
        '
        'PanelWait
        '
        Me.PanelWait.BackColor = System.Drawing.Color.White
        Me.PanelWait.Controls.Add(Me.Label1)
        Me.PanelWait.Location = New System.Drawing.Point(689, 22)
        Me.PanelWait.Name = "PanelWait"
        Me.PanelWait.Size = New System.Drawing.Size(200, 100)
        Me.PanelWait.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Attendere..."
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(622, 424)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(19, 47)
        Me.LabelX2.TabIndex = 12
        Me.LabelX2.Text = "Esterno"
        Me.LabelX2.TextOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.LabelX2.VerticalTextTopUp = False
        Me.LabelX2.Visible = False
        '
        'LabelX1
        '
        Me.LabelX1.AutoSize = True
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(441, 424)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(19, 46)
        Me.LabelX1.TabIndex = 12
        Me.LabelX1.Text = "Interno"
        Me.LabelX1.TextOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.LabelX1.VerticalTextTopUp = False
        Me.LabelX1.Visible = False
        '
        'ToolTip1
        '
        '
        'ToolTip2
        '
        '
        'CtrView_Opaca2
        '
        Me.CtrView_Opaca2.BackColor = System.Drawing.Color.White
        Me.CtrView_Opaca2.cmbStrutture = Nothing
        Me.CtrView_Opaca2.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrView_Opaca2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrView_Opaca2.Location = New System.Drawing.Point(85, 200)
        Me.CtrView_Opaca2.Modificato = False
        Me.CtrView_Opaca2.Name = "CtrView_Opaca2"
        Me.CtrView_Opaca2.Size = New System.Drawing.Size(277, 100)
        Me.CtrView_Opaca2.StrutturaDaDisegnare = Nothing
        Me.CtrView_Opaca2.TabIndex = 39
        '
        'CtrView_Opaca3
        '
        Me.CtrView_Opaca3.BackColor = System.Drawing.Color.White
        Me.CtrView_Opaca3.cmbStrutture = Nothing
        Me.CtrView_Opaca3.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrView_Opaca3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrView_Opaca3.Location = New System.Drawing.Point(85, 346)
        Me.CtrView_Opaca3.Modificato = False
        Me.CtrView_Opaca3.Name = "CtrView_Opaca3"
        Me.CtrView_Opaca3.Size = New System.Drawing.Size(277, 152)
        Me.CtrView_Opaca3.StrutturaDaDisegnare = Nothing
        Me.CtrView_Opaca3.TabIndex = 40
        '
        'ctrWizard_Strutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelStrutture)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrWizard_Strutture"
        Me.Size = New System.Drawing.Size(745, 526)
        Me.PanelStrutture.ResumeLayout(False)
        Me.PanelStrutture.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelSolaio.ResumeLayout(False)
        Me.PanelSolaio.PerformLayout()
        CType(Me.txtCompenetrazioneSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWait.ResumeLayout(False)
        Me.PanelWait.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelStrutture As System.Windows.Forms.Panel
    Friend WithEvents cmbStrutturaSecondaria As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents lblStrutturaSecondaria As System.Windows.Forms.Label
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbStrutturaPrimaria As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents lblStrutturaPrincipale As System.Windows.Forms.Label
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents lblStrutturaTerza As System.Windows.Forms.Label
    Friend WithEvents cmbStrutturaTerziaria As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents ColumnHeader10 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader11 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader12 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelSolaio As System.Windows.Forms.Panel
    Friend WithEvents txtCompenetrazioneSecondaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CtrView_Opaca1 As TERMOLOG.Archivi.ctrView_Opaca
    Friend WithEvents CtrView_Opaca2 As TERMOLOG.Archivi.ctrView_Opaca
    Friend WithEvents CtrView_Opaca3 As TERMOLOG.Archivi.ctrView_Opaca
End Class
