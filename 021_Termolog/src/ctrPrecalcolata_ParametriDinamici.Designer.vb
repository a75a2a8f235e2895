<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPrecalcolata_ParametriDinamici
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
        Me.PanelMotoreOrario = New System.Windows.Forms.Panel()
        Me.chkAlfaSol = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAlfaSol = New System.Windows.Forms.Label()
        Me.txtAlfaSol = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbClasse = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.sfondo_KEli5 = New System.Windows.Forms.Label()
        Me.sfondo_KEli4 = New System.Windows.Forms.Label()
        Me.sfondo_KEli3 = New System.Windows.Forms.Label()
        Me.sfondo_KEli2 = New System.Windows.Forms.Label()
        Me.sfondo_KEli1 = New System.Windows.Forms.Label()
        Me.sfondo_Heli4 = New System.Windows.Forms.Label()
        Me.sfondo_Heli3 = New System.Windows.Forms.Label()
        Me.sfondo_Heli2 = New System.Windows.Forms.Label()
        Me.sfondo_Heli1 = New System.Windows.Forms.Label()
        Me.sfondo_hri = New System.Windows.Forms.Label()
        Me.sfondo_hci = New System.Windows.Forms.Label()
        Me.sfondo_hce = New System.Windows.Forms.Label()
        Me.sfondo_hre = New System.Windows.Forms.Label()
        Me.PicSchemaRC = New System.Windows.Forms.PictureBox()
        Me.btnCalcolaRC = New DevComponents.DotNetBar.ButtonX()
        Me.btnCalcolaRC_Interna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_esterna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_distribuita = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_centrale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaRC_ie = New DevComponents.DotNetBar.ButtonItem()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtKEli1 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtKEli2 = New System.Windows.Forms.TextBox()
        Me.txtKEli3 = New System.Windows.Forms.TextBox()
        Me.txtKEli4 = New System.Windows.Forms.TextBox()
        Me.txtKEli5 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtHeli1 = New System.Windows.Forms.TextBox()
        Me.txtHeli2 = New System.Windows.Forms.TextBox()
        Me.txtHeli3 = New System.Windows.Forms.TextBox()
        Me.txtHeli4 = New System.Windows.Forms.TextBox()
        Me.chkOrario_SchemaUtente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.PanelMotoreOrario.SuspendLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMotoreOrario
        '
        Me.PanelMotoreOrario.Controls.Add(Me.chkAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.lblAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.txtAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.Label23)
        Me.PanelMotoreOrario.Controls.Add(Me.cmbClasse)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hri)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hci)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hce)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hre)
        Me.PanelMotoreOrario.Controls.Add(Me.PicSchemaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.btnCalcolaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.Label91)
        Me.PanelMotoreOrario.Controls.Add(Me.Label92)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.Label83)
        Me.PanelMotoreOrario.Controls.Add(Me.Label84)
        Me.PanelMotoreOrario.Controls.Add(Me.Label85)
        Me.PanelMotoreOrario.Controls.Add(Me.Label86)
        Me.PanelMotoreOrario.Controls.Add(Me.Label87)
        Me.PanelMotoreOrario.Controls.Add(Me.Label88)
        Me.PanelMotoreOrario.Controls.Add(Me.Label89)
        Me.PanelMotoreOrario.Controls.Add(Me.Label90)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.Label74)
        Me.PanelMotoreOrario.Controls.Add(Me.Label75)
        Me.PanelMotoreOrario.Controls.Add(Me.Label76)
        Me.PanelMotoreOrario.Controls.Add(Me.Label77)
        Me.PanelMotoreOrario.Controls.Add(Me.Label79)
        Me.PanelMotoreOrario.Controls.Add(Me.Label80)
        Me.PanelMotoreOrario.Controls.Add(Me.Label81)
        Me.PanelMotoreOrario.Controls.Add(Me.Label82)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli1)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli4)
        Me.PanelMotoreOrario.Controls.Add(Me.chkOrario_SchemaUtente)
        Me.PanelMotoreOrario.Controls.Add(Me.Label53)
        Me.PanelMotoreOrario.Controls.Add(Me.Label1)
        Me.PanelMotoreOrario.Controls.Add(Me.Label3)
        Me.PanelMotoreOrario.Controls.Add(Me.Label73)
        Me.PanelMotoreOrario.Controls.Add(Me.Label72)
        Me.PanelMotoreOrario.Controls.Add(Me.Label71)
        Me.PanelMotoreOrario.Controls.Add(Me.Label54)
        Me.PanelMotoreOrario.Controls.Add(Me.Label44)
        Me.PanelMotoreOrario.Controls.Add(Me.txthci)
        Me.PanelMotoreOrario.Controls.Add(Me.txthri)
        Me.PanelMotoreOrario.Controls.Add(Me.txthce)
        Me.PanelMotoreOrario.Controls.Add(Me.txthre)
        Me.PanelMotoreOrario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMotoreOrario.Location = New System.Drawing.Point(0, 0)
        Me.PanelMotoreOrario.Name = "PanelMotoreOrario"
        Me.PanelMotoreOrario.Size = New System.Drawing.Size(932, 603)
        Me.PanelMotoreOrario.TabIndex = 2
        '
        'chkAlfaSol
        '
        Me.chkAlfaSol.AutoSize = True
        '
        '
        '
        Me.chkAlfaSol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlfaSol.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkAlfaSol.Location = New System.Drawing.Point(20, 278)
        Me.chkAlfaSol.Name = "chkAlfaSol"
        Me.chkAlfaSol.Size = New System.Drawing.Size(122, 17)
        Me.chkAlfaSol.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAlfaSol.TabIndex = 148
        Me.chkAlfaSol.Text = "Assorbimento solare"
        '
        'lblAlfaSol
        '
        Me.lblAlfaSol.AutoSize = True
        Me.lblAlfaSol.Enabled = False
        Me.lblAlfaSol.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblAlfaSol.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAlfaSol.Location = New System.Drawing.Point(268, 285)
        Me.lblAlfaSol.Name = "lblAlfaSol"
        Me.lblAlfaSol.Size = New System.Drawing.Size(39, 13)
        Me.lblAlfaSol.TabIndex = 143
        Me.lblAlfaSol.Text = "(0 ÷ 1)"
        '
        'txtAlfaSol
        '
        Me.txtAlfaSol.Enabled = False
        Me.txtAlfaSol.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtAlfaSol.Location = New System.Drawing.Point(212, 282)
        Me.txtAlfaSol.Name = "txtAlfaSol"
        Me.txtAlfaSol.Size = New System.Drawing.Size(50, 22)
        Me.txtAlfaSol.TabIndex = 2
        Me.txtAlfaSol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(17, 317)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(39, 13)
        Me.Label23.TabIndex = 141
        Me.Label23.Text = "Classe"
        '
        'cmbClasse
        '
        Me.cmbClasse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbClasse.DisplayMember = "Text"
        Me.cmbClasse.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasse.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmbClasse.ForeColor = System.Drawing.Color.Black
        Me.cmbClasse.FormattingEnabled = True
        Me.cmbClasse.ItemHeight = 16
        Me.cmbClasse.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4, Me.ComboItem7, Me.ComboItem5, Me.ComboItem6})
        Me.cmbClasse.Location = New System.Drawing.Point(98, 317)
        Me.cmbClasse.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Size = New System.Drawing.Size(94, 22)
        Me.cmbClasse.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbClasse.TabIndex = 0
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "I"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "E"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "IE"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "D"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "M"
        '
        'sfondo_KEli5
        '
        Me.sfondo_KEli5.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_KEli5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli5.Location = New System.Drawing.Point(597, 179)
        Me.sfondo_KEli5.Name = "sfondo_KEli5"
        Me.sfondo_KEli5.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli5.TabIndex = 139
        '
        'sfondo_KEli4
        '
        Me.sfondo_KEli4.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_KEli4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli4.Location = New System.Drawing.Point(495, 179)
        Me.sfondo_KEli4.Name = "sfondo_KEli4"
        Me.sfondo_KEli4.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli4.TabIndex = 138
        '
        'sfondo_KEli3
        '
        Me.sfondo_KEli3.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_KEli3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli3.Location = New System.Drawing.Point(390, 179)
        Me.sfondo_KEli3.Name = "sfondo_KEli3"
        Me.sfondo_KEli3.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli3.TabIndex = 137
        '
        'sfondo_KEli2
        '
        Me.sfondo_KEli2.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_KEli2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli2.Location = New System.Drawing.Point(283, 179)
        Me.sfondo_KEli2.Name = "sfondo_KEli2"
        Me.sfondo_KEli2.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli2.TabIndex = 136
        '
        'sfondo_KEli1
        '
        Me.sfondo_KEli1.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_KEli1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli1.Location = New System.Drawing.Point(178, 179)
        Me.sfondo_KEli1.Name = "sfondo_KEli1"
        Me.sfondo_KEli1.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli1.TabIndex = 135
        '
        'sfondo_Heli4
        '
        Me.sfondo_Heli4.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_Heli4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli4.Location = New System.Drawing.Point(545, 105)
        Me.sfondo_Heli4.Name = "sfondo_Heli4"
        Me.sfondo_Heli4.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli4.TabIndex = 134
        '
        'sfondo_Heli3
        '
        Me.sfondo_Heli3.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_Heli3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli3.Location = New System.Drawing.Point(443, 105)
        Me.sfondo_Heli3.Name = "sfondo_Heli3"
        Me.sfondo_Heli3.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli3.TabIndex = 133
        '
        'sfondo_Heli2
        '
        Me.sfondo_Heli2.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_Heli2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli2.Location = New System.Drawing.Point(338, 105)
        Me.sfondo_Heli2.Name = "sfondo_Heli2"
        Me.sfondo_Heli2.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli2.TabIndex = 132
        '
        'sfondo_Heli1
        '
        Me.sfondo_Heli1.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_Heli1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli1.Location = New System.Drawing.Point(228, 105)
        Me.sfondo_Heli1.Name = "sfondo_Heli1"
        Me.sfondo_Heli1.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli1.TabIndex = 131
        '
        'sfondo_hri
        '
        Me.sfondo_hri.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_hri.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hri.Location = New System.Drawing.Point(677, 125)
        Me.sfondo_hri.Name = "sfondo_hri"
        Me.sfondo_hri.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hri.TabIndex = 130
        '
        'sfondo_hci
        '
        Me.sfondo_hci.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_hci.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hci.Location = New System.Drawing.Point(677, 85)
        Me.sfondo_hci.Name = "sfondo_hci"
        Me.sfondo_hci.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hci.TabIndex = 129
        '
        'sfondo_hce
        '
        Me.sfondo_hce.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_hce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hce.Location = New System.Drawing.Point(132, 144)
        Me.sfondo_hce.Name = "sfondo_hce"
        Me.sfondo_hce.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hce.TabIndex = 128
        '
        'sfondo_hre
        '
        Me.sfondo_hre.BackColor = System.Drawing.Color.Transparent
        Me.sfondo_hre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hre.Location = New System.Drawing.Point(132, 111)
        Me.sfondo_hre.Name = "sfondo_hre"
        Me.sfondo_hre.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hre.TabIndex = 127
        '
        'PicSchemaRC
        '
        Me.PicSchemaRC.Image = My.Resources.Resources.schemaRC
        Me.PicSchemaRC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicSchemaRC.Location = New System.Drawing.Point(88, 1)
        Me.PicSchemaRC.Name = "PicSchemaRC"
        Me.PicSchemaRC.Size = New System.Drawing.Size(704, 262)
        Me.PicSchemaRC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicSchemaRC.TabIndex = 126
        Me.PicSchemaRC.TabStop = False
        '
        'btnCalcolaRC
        '
        Me.btnCalcolaRC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcolaRC.AutoExpandOnClick = True
        Me.btnCalcolaRC.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnCalcolaRC.Enabled = False
        Me.btnCalcolaRC.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnCalcolaRC.Location = New System.Drawing.Point(457, 309)
        Me.btnCalcolaRC.Name = "btnCalcolaRC"
        Me.btnCalcolaRC.Size = New System.Drawing.Size(75, 23)
        Me.btnCalcolaRC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCalcolaRC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolaRC_Interna, Me.btnCalcolaRC_esterna, Me.btnCalcolaRC_distribuita, Me.btnCalcolaRC_centrale, Me.btnCalcolaRC_ie})
        Me.btnCalcolaRC.TabIndex = 7
        Me.btnCalcolaRC.Text = "Calculate"
        Me.btnCalcolaRC.Visible = False
        '
        'btnCalcolaRC_Interna
        '
        Me.btnCalcolaRC_Interna.GlobalItem = False
        Me.btnCalcolaRC_Interna.Name = "btnCalcolaRC_Interna"
        Me.btnCalcolaRC_Interna.Text = "Class I"
        '
        'btnCalcolaRC_esterna
        '
        Me.btnCalcolaRC_esterna.GlobalItem = False
        Me.btnCalcolaRC_esterna.Name = "btnCalcolaRC_esterna"
        Me.btnCalcolaRC_esterna.Text = "Class E"
        '
        'btnCalcolaRC_distribuita
        '
        Me.btnCalcolaRC_distribuita.GlobalItem = False
        Me.btnCalcolaRC_distribuita.Name = "btnCalcolaRC_distribuita"
        Me.btnCalcolaRC_distribuita.Text = "Class D"
        '
        'btnCalcolaRC_centrale
        '
        Me.btnCalcolaRC_centrale.GlobalItem = False
        Me.btnCalcolaRC_centrale.Name = "btnCalcolaRC_centrale"
        Me.btnCalcolaRC_centrale.Text = "Class M"
        '
        'btnCalcolaRC_ie
        '
        Me.btnCalcolaRC_ie.GlobalItem = False
        Me.btnCalcolaRC_ie.Name = "btnCalcolaRC_ie"
        Me.btnCalcolaRC_ie.Text = "Class IE"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(611, 443)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(114, 13)
        Me.Label91.TabIndex = 122
        Me.Label91.Text = "keli,1 (external node)"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label92.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label92.Location = New System.Drawing.Point(808, 442)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(34, 13)
        Me.Label92.TabIndex = 123
        Me.Label92.Text = "J/m²K"
        '
        'txtKEli1
        '
        Me.txtKEli1.Enabled = False
        Me.txtKEli1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtKEli1.Location = New System.Drawing.Point(752, 439)
        Me.txtKEli1.Name = "txtKEli1"
        Me.txtKEli1.Size = New System.Drawing.Size(50, 22)
        Me.txtKEli1.TabIndex = 16
        Me.txtKEli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(611, 412)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(34, 13)
        Me.Label83.TabIndex = 111
        Me.Label83.Text = "keli,2"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(611, 381)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(34, 13)
        Me.Label84.TabIndex = 112
        Me.Label84.Text = "keli,3"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label85.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label85.Location = New System.Drawing.Point(611, 350)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(34, 13)
        Me.Label85.TabIndex = 113
        Me.Label85.Text = "keli,4"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(808, 411)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(34, 13)
        Me.Label86.TabIndex = 114
        Me.Label86.Text = "J/m²K"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(808, 380)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(34, 13)
        Me.Label87.TabIndex = 115
        Me.Label87.Text = "J/m²K"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label88.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label88.Location = New System.Drawing.Point(808, 349)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(34, 13)
        Me.Label88.TabIndex = 116
        Me.Label88.Text = "J/m²K"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label89.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label89.Location = New System.Drawing.Point(808, 316)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(34, 13)
        Me.Label89.TabIndex = 117
        Me.Label89.Text = "J/m²K"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label90.Location = New System.Drawing.Point(611, 317)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(113, 13)
        Me.Label90.TabIndex = 118
        Me.Label90.Text = "keli,5 (internal node)"
        '
        'txtKEli2
        '
        Me.txtKEli2.Enabled = False
        Me.txtKEli2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtKEli2.Location = New System.Drawing.Point(752, 408)
        Me.txtKEli2.Name = "txtKEli2"
        Me.txtKEli2.Size = New System.Drawing.Size(50, 22)
        Me.txtKEli2.TabIndex = 15
        Me.txtKEli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli3
        '
        Me.txtKEli3.Enabled = False
        Me.txtKEli3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtKEli3.Location = New System.Drawing.Point(752, 377)
        Me.txtKEli3.Name = "txtKEli3"
        Me.txtKEli3.Size = New System.Drawing.Size(50, 22)
        Me.txtKEli3.TabIndex = 14
        Me.txtKEli3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli4
        '
        Me.txtKEli4.Enabled = False
        Me.txtKEli4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtKEli4.Location = New System.Drawing.Point(752, 346)
        Me.txtKEli4.Name = "txtKEli4"
        Me.txtKEli4.Size = New System.Drawing.Size(50, 22)
        Me.txtKEli4.TabIndex = 13
        Me.txtKEli4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli5
        '
        Me.txtKEli5.Enabled = False
        Me.txtKEli5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtKEli5.Location = New System.Drawing.Point(752, 313)
        Me.txtKEli5.Name = "txtKEli5"
        Me.txtKEli5.Size = New System.Drawing.Size(50, 22)
        Me.txtKEli5.TabIndex = 12
        Me.txtKEli5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(333, 440)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(115, 13)
        Me.Label74.TabIndex = 99
        Me.Label74.Text = "heli,1 (external node)"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(333, 409)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(35, 13)
        Me.Label75.TabIndex = 100
        Me.Label75.Text = "heli,2"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(333, 378)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(35, 13)
        Me.Label76.TabIndex = 101
        Me.Label76.Text = "heli,3"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(538, 440)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(47, 13)
        Me.Label77.TabIndex = 102
        Me.Label77.Text = "W/m ² K"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(538, 409)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(47, 13)
        Me.Label79.TabIndex = 103
        Me.Label79.Text = "W/m ² K"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(538, 378)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(47, 13)
        Me.Label80.TabIndex = 104
        Me.Label80.Text = "W/m ² K"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(538, 347)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(47, 13)
        Me.Label81.TabIndex = 105
        Me.Label81.Text = "W/m ² K"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(333, 347)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(114, 13)
        Me.Label82.TabIndex = 106
        Me.Label82.Text = "heli,4 (internal node)"
        '
        'txtHeli1
        '
        Me.txtHeli1.Enabled = False
        Me.txtHeli1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtHeli1.Location = New System.Drawing.Point(482, 437)
        Me.txtHeli1.Name = "txtHeli1"
        Me.txtHeli1.Size = New System.Drawing.Size(50, 22)
        Me.txtHeli1.TabIndex = 11
        Me.txtHeli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli2
        '
        Me.txtHeli2.Enabled = False
        Me.txtHeli2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtHeli2.Location = New System.Drawing.Point(482, 406)
        Me.txtHeli2.Name = "txtHeli2"
        Me.txtHeli2.Size = New System.Drawing.Size(50, 22)
        Me.txtHeli2.TabIndex = 10
        Me.txtHeli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli3
        '
        Me.txtHeli3.Enabled = False
        Me.txtHeli3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtHeli3.Location = New System.Drawing.Point(482, 375)
        Me.txtHeli3.Name = "txtHeli3"
        Me.txtHeli3.Size = New System.Drawing.Size(50, 22)
        Me.txtHeli3.TabIndex = 9
        Me.txtHeli3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli4
        '
        Me.txtHeli4.Enabled = False
        Me.txtHeli4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtHeli4.Location = New System.Drawing.Point(482, 344)
        Me.txtHeli4.Name = "txtHeli4"
        Me.txtHeli4.Size = New System.Drawing.Size(50, 22)
        Me.txtHeli4.TabIndex = 8
        Me.txtHeli4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkOrario_SchemaUtente
        '
        Me.chkOrario_SchemaUtente.AutoSize = True
        '
        '
        '
        Me.chkOrario_SchemaUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrario_SchemaUtente.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkOrario_SchemaUtente.Location = New System.Drawing.Point(336, 314)
        Me.chkOrario_SchemaUtente.Name = "chkOrario_SchemaUtente"
        Me.chkOrario_SchemaUtente.Size = New System.Drawing.Size(101, 17)
        Me.chkOrario_SchemaUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkOrario_SchemaUtente.TabIndex = 6
        Me.chkOrario_SchemaUtente.Text = "User defined RC"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(18, 412)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(161, 13)
        Me.Label53.TabIndex = 94
        Me.Label53.Text = "Coeff. internal convection, hci"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(18, 381)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Coeff. internal radiative, hri"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(18, 350)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Coeff. outer convective, hce"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(268, 412)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(41, 13)
        Me.Label73.TabIndex = 94
        Me.Label73.Text = "W/m²K"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(268, 381)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 13)
        Me.Label72.TabIndex = 94
        Me.Label72.Text = "W/m²K"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(268, 350)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(41, 13)
        Me.Label71.TabIndex = 94
        Me.Label71.Text = "W/m²K"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(268, 317)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 13)
        Me.Label54.TabIndex = 94
        Me.Label54.Text = "W/m²K"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(20, 298)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(147, 13)
        Me.Label44.TabIndex = 94
        Me.Label44.Text = "External radiative coeff, hre"
        '
        'txthci
        '
        Me.txthci.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txthci.Location = New System.Drawing.Point(212, 409)
        Me.txthci.Name = "txthci"
        Me.txthci.Size = New System.Drawing.Size(50, 22)
        Me.txthci.TabIndex = 4
        Me.txthci.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthri
        '
        Me.txthri.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txthri.Location = New System.Drawing.Point(212, 378)
        Me.txthri.Name = "txthri"
        Me.txthri.Size = New System.Drawing.Size(50, 22)
        Me.txthri.TabIndex = 5
        Me.txthri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthce
        '
        Me.txthce.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txthce.Location = New System.Drawing.Point(212, 347)
        Me.txthce.Name = "txthce"
        Me.txthce.Size = New System.Drawing.Size(50, 22)
        Me.txthce.TabIndex = 4
        Me.txthce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthre
        '
        Me.txthre.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txthre.Location = New System.Drawing.Point(212, 314)
        Me.txthre.Name = "txthre"
        Me.txthre.Size = New System.Drawing.Size(50, 22)
        Me.txthre.TabIndex = 3
        Me.txthre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrPrecalcolata_ParametriDinamici
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMotoreOrario)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrPrecalcolata_ParametriDinamici"
        Me.Size = New System.Drawing.Size(932, 603)
        Me.PanelMotoreOrario.ResumeLayout(False)
        Me.PanelMotoreOrario.PerformLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMotoreOrario As Panel
    Friend WithEvents chkAlfaSol As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblAlfaSol As Label
    Friend WithEvents txtAlfaSol As TextBox
    Public WithEvents Label23 As Label
    Friend WithEvents cmbClasse As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents sfondo_KEli5 As Label
    Friend WithEvents sfondo_KEli4 As Label
    Friend WithEvents sfondo_KEli3 As Label
    Friend WithEvents sfondo_KEli2 As Label
    Friend WithEvents sfondo_KEli1 As Label
    Friend WithEvents sfondo_Heli4 As Label
    Friend WithEvents sfondo_Heli3 As Label
    Friend WithEvents sfondo_Heli2 As Label
    Friend WithEvents sfondo_Heli1 As Label
    Friend WithEvents sfondo_hri As Label
    Friend WithEvents sfondo_hci As Label
    Friend WithEvents sfondo_hce As Label
    Friend WithEvents sfondo_hre As Label
    Friend WithEvents PicSchemaRC As PictureBox
    Friend WithEvents btnCalcolaRC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCalcolaRC_Interna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_esterna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_distribuita As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_centrale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_ie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label91 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents txtKEli1 As TextBox
    Friend WithEvents Label83 As Label
    Friend WithEvents Label84 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents txtKEli2 As TextBox
    Friend WithEvents txtKEli3 As TextBox
    Friend WithEvents txtKEli4 As TextBox
    Friend WithEvents txtKEli5 As TextBox
    Friend WithEvents Label74 As Label
    Friend WithEvents Label75 As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents Label81 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents txtHeli1 As TextBox
    Friend WithEvents txtHeli2 As TextBox
    Friend WithEvents txtHeli3 As TextBox
    Friend WithEvents txtHeli4 As TextBox
    Friend WithEvents chkOrario_SchemaUtente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label53 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents txthci As TextBox
    Friend WithEvents txthri As TextBox
    Friend WithEvents txthce As TextBox
    Friend WithEvents txthre As TextBox
End Class
