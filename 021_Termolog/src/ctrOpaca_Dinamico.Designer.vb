<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Dinamico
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GridControlNodi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelMotoreOrario = New System.Windows.Forms.Panel()
        Me.chkAlfaSol = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAlfaSol = New System.Windows.Forms.Label()
        Me.txtAlfaSol = New System.Windows.Forms.TextBox()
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
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        CType(Me.GridControlNodi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMotoreOrario.SuspendLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.GridControlNodi)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 513)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(906, 76)
        Me.Panel2.TabIndex = 5
        '
        'GridControlNodi
        '
        Me.GridControlNodi.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControlNodi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlNodi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlNodi.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridControlNodi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlNodi.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCellInRow
        Me.GridControlNodi.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = 7
        GridCellInfo1.Row = 8
        GridCellInfo1.StyleInfo.Text = ""
        Me.GridControlNodi.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.GridControlNodi.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016White
        Me.GridControlNodi.Location = New System.Drawing.Point(0, 0)
        Me.GridControlNodi.Name = "GridControlNodi"
        Me.GridControlNodi.Properties.Buttons3D = False
        Me.GridControlNodi.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.GridControlNodi.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.GridControlNodi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridControlNodi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlNodi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridControlNodi.Size = New System.Drawing.Size(906, 76)
        Me.GridControlNodi.SmartSizeBox = False
        Me.GridControlNodi.TabIndex = 34
        Me.GridControlNodi.ThemeName = "Office2007Silver"
        Me.GridControlNodi.ThemesEnabled = True
        '
        'PanelMotoreOrario
        '
        Me.PanelMotoreOrario.AutoSize = True
        Me.PanelMotoreOrario.BackColor = System.Drawing.Color.White
        Me.PanelMotoreOrario.Controls.Add(Me.chkAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.lblAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.txtAlfaSol)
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
        Me.PanelMotoreOrario.Controls.Add(Me.Label24)
        Me.PanelMotoreOrario.Controls.Add(Me.Label23)
        Me.PanelMotoreOrario.Controls.Add(Me.Label73)
        Me.PanelMotoreOrario.Controls.Add(Me.Label72)
        Me.PanelMotoreOrario.Controls.Add(Me.Label71)
        Me.PanelMotoreOrario.Controls.Add(Me.Label54)
        Me.PanelMotoreOrario.Controls.Add(Me.Label22)
        Me.PanelMotoreOrario.Controls.Add(Me.txthci)
        Me.PanelMotoreOrario.Controls.Add(Me.txthri)
        Me.PanelMotoreOrario.Controls.Add(Me.txthce)
        Me.PanelMotoreOrario.Controls.Add(Me.txthre)
        Me.PanelMotoreOrario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMotoreOrario.Location = New System.Drawing.Point(0, 0)
        Me.PanelMotoreOrario.Name = "PanelMotoreOrario"
        Me.PanelMotoreOrario.Size = New System.Drawing.Size(906, 513)
        Me.PanelMotoreOrario.TabIndex = 6
        '
        'chkAlfaSol
        '
        Me.chkAlfaSol.AutoSize = True
        '
        '
        '
        Me.chkAlfaSol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlfaSol.Location = New System.Drawing.Point(22, 283)
        Me.chkAlfaSol.Name = "chkAlfaSol"
        Me.chkAlfaSol.Size = New System.Drawing.Size(122, 17)
        Me.chkAlfaSol.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAlfaSol.TabIndex = 147
        Me.chkAlfaSol.Text = "Assorbimento solare"
        '
        'lblAlfaSol
        '
        Me.lblAlfaSol.AutoSize = True
        Me.lblAlfaSol.Enabled = False
        Me.lblAlfaSol.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAlfaSol.Location = New System.Drawing.Point(293, 286)
        Me.lblAlfaSol.Name = "lblAlfaSol"
        Me.lblAlfaSol.Size = New System.Drawing.Size(39, 13)
        Me.lblAlfaSol.TabIndex = 146
        Me.lblAlfaSol.Text = "(0 ÷ 1)"
        '
        'txtAlfaSol
        '
        Me.txtAlfaSol.Enabled = False
        Me.txtAlfaSol.Location = New System.Drawing.Point(212, 283)
        Me.txtAlfaSol.Name = "txtAlfaSol"
        Me.txtAlfaSol.Size = New System.Drawing.Size(75, 22)
        Me.txtAlfaSol.TabIndex = 0
        Me.txtAlfaSol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'sfondo_KEli5
        '
        Me.sfondo_KEli5.BackColor = System.Drawing.Color.White
        Me.sfondo_KEli5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli5.Location = New System.Drawing.Point(597, 179)
        Me.sfondo_KEli5.Name = "sfondo_KEli5"
        Me.sfondo_KEli5.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli5.TabIndex = 139
        '
        'sfondo_KEli4
        '
        Me.sfondo_KEli4.BackColor = System.Drawing.Color.White
        Me.sfondo_KEli4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli4.Location = New System.Drawing.Point(495, 179)
        Me.sfondo_KEli4.Name = "sfondo_KEli4"
        Me.sfondo_KEli4.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli4.TabIndex = 138
        '
        'sfondo_KEli3
        '
        Me.sfondo_KEli3.BackColor = System.Drawing.Color.White
        Me.sfondo_KEli3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli3.Location = New System.Drawing.Point(390, 179)
        Me.sfondo_KEli3.Name = "sfondo_KEli3"
        Me.sfondo_KEli3.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli3.TabIndex = 137
        '
        'sfondo_KEli2
        '
        Me.sfondo_KEli2.BackColor = System.Drawing.Color.White
        Me.sfondo_KEli2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli2.Location = New System.Drawing.Point(283, 179)
        Me.sfondo_KEli2.Name = "sfondo_KEli2"
        Me.sfondo_KEli2.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli2.TabIndex = 136
        '
        'sfondo_KEli1
        '
        Me.sfondo_KEli1.BackColor = System.Drawing.Color.White
        Me.sfondo_KEli1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_KEli1.Location = New System.Drawing.Point(178, 179)
        Me.sfondo_KEli1.Name = "sfondo_KEli1"
        Me.sfondo_KEli1.Size = New System.Drawing.Size(59, 9)
        Me.sfondo_KEli1.TabIndex = 135
        '
        'sfondo_Heli4
        '
        Me.sfondo_Heli4.BackColor = System.Drawing.Color.White
        Me.sfondo_Heli4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli4.Location = New System.Drawing.Point(545, 105)
        Me.sfondo_Heli4.Name = "sfondo_Heli4"
        Me.sfondo_Heli4.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli4.TabIndex = 134
        '
        'sfondo_Heli3
        '
        Me.sfondo_Heli3.BackColor = System.Drawing.Color.White
        Me.sfondo_Heli3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli3.Location = New System.Drawing.Point(443, 105)
        Me.sfondo_Heli3.Name = "sfondo_Heli3"
        Me.sfondo_Heli3.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli3.TabIndex = 133
        '
        'sfondo_Heli2
        '
        Me.sfondo_Heli2.BackColor = System.Drawing.Color.White
        Me.sfondo_Heli2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli2.Location = New System.Drawing.Point(338, 105)
        Me.sfondo_Heli2.Name = "sfondo_Heli2"
        Me.sfondo_Heli2.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli2.TabIndex = 132
        '
        'sfondo_Heli1
        '
        Me.sfondo_Heli1.BackColor = System.Drawing.Color.White
        Me.sfondo_Heli1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_Heli1.Location = New System.Drawing.Point(228, 105)
        Me.sfondo_Heli1.Name = "sfondo_Heli1"
        Me.sfondo_Heli1.Size = New System.Drawing.Size(59, 27)
        Me.sfondo_Heli1.TabIndex = 131
        '
        'sfondo_hri
        '
        Me.sfondo_hri.BackColor = System.Drawing.Color.White
        Me.sfondo_hri.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hri.Location = New System.Drawing.Point(677, 125)
        Me.sfondo_hri.Name = "sfondo_hri"
        Me.sfondo_hri.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hri.TabIndex = 130
        '
        'sfondo_hci
        '
        Me.sfondo_hci.BackColor = System.Drawing.Color.White
        Me.sfondo_hci.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hci.Location = New System.Drawing.Point(677, 85)
        Me.sfondo_hci.Name = "sfondo_hci"
        Me.sfondo_hci.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hci.TabIndex = 129
        '
        'sfondo_hce
        '
        Me.sfondo_hce.BackColor = System.Drawing.Color.White
        Me.sfondo_hce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.sfondo_hce.Location = New System.Drawing.Point(132, 144)
        Me.sfondo_hce.Name = "sfondo_hce"
        Me.sfondo_hce.Size = New System.Drawing.Size(42, 17)
        Me.sfondo_hce.TabIndex = 128
        '
        'sfondo_hre
        '
        Me.sfondo_hre.BackColor = System.Drawing.Color.White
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
        Me.PicSchemaRC.Location = New System.Drawing.Point(88, 3)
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
        Me.btnCalcolaRC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCalcolaRC.Enabled = False
        Me.btnCalcolaRC.Location = New System.Drawing.Point(504, 308)
        Me.btnCalcolaRC.Name = "btnCalcolaRC"
        Me.btnCalcolaRC.Size = New System.Drawing.Size(75, 23)
        Me.btnCalcolaRC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCalcolaRC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolaRC_Interna, Me.btnCalcolaRC_esterna, Me.btnCalcolaRC_distribuita, Me.btnCalcolaRC_centrale, Me.btnCalcolaRC_ie})
        Me.btnCalcolaRC.TabIndex = 125
        Me.btnCalcolaRC.Text = "Calcola"
        '
        'btnCalcolaRC_Interna
        '
        Me.btnCalcolaRC_Interna.GlobalItem = False
        Me.btnCalcolaRC_Interna.Name = "btnCalcolaRC_Interna"
        Me.btnCalcolaRC_Interna.Text = "Massa interna"
        '
        'btnCalcolaRC_esterna
        '
        Me.btnCalcolaRC_esterna.GlobalItem = False
        Me.btnCalcolaRC_esterna.Name = "btnCalcolaRC_esterna"
        Me.btnCalcolaRC_esterna.Text = "Massa esterna"
        '
        'btnCalcolaRC_distribuita
        '
        Me.btnCalcolaRC_distribuita.GlobalItem = False
        Me.btnCalcolaRC_distribuita.Name = "btnCalcolaRC_distribuita"
        Me.btnCalcolaRC_distribuita.Text = "Massa distribuita"
        '
        'btnCalcolaRC_centrale
        '
        Me.btnCalcolaRC_centrale.GlobalItem = False
        Me.btnCalcolaRC_centrale.Name = "btnCalcolaRC_centrale"
        Me.btnCalcolaRC_centrale.Text = "Massa centrale"
        '
        'btnCalcolaRC_ie
        '
        Me.btnCalcolaRC_ie.GlobalItem = False
        Me.btnCalcolaRC_ie.Name = "btnCalcolaRC_ie"
        Me.btnCalcolaRC_ie.Text = "Massa interna-esterna"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(658, 421)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(113, 13)
        Me.Label91.TabIndex = 122
        Me.Label91.Text = "keli,1 (nodo esterno)"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label92.Location = New System.Drawing.Point(879, 421)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(34, 13)
        Me.Label92.TabIndex = 123
        Me.Label92.Text = "J/m²K"
        '
        'txtKEli1
        '
        Me.txtKEli1.Enabled = False
        Me.txtKEli1.Location = New System.Drawing.Point(798, 418)
        Me.txtKEli1.Name = "txtKEli1"
        Me.txtKEli1.Size = New System.Drawing.Size(75, 22)
        Me.txtKEli1.TabIndex = 124
        Me.txtKEli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(658, 394)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(34, 13)
        Me.Label83.TabIndex = 111
        Me.Label83.Text = "keli,2"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(658, 367)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(34, 13)
        Me.Label84.TabIndex = 112
        Me.Label84.Text = "keli,3"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label85.Location = New System.Drawing.Point(658, 340)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(34, 13)
        Me.Label85.TabIndex = 113
        Me.Label85.Text = "keli,4"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(879, 394)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(34, 13)
        Me.Label86.TabIndex = 114
        Me.Label86.Text = "J/m²K"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(879, 367)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(34, 13)
        Me.Label87.TabIndex = 115
        Me.Label87.Text = "J/m²K"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label88.Location = New System.Drawing.Point(879, 340)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(34, 13)
        Me.Label88.TabIndex = 116
        Me.Label88.Text = "J/m²K"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label89.Location = New System.Drawing.Point(879, 313)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(34, 13)
        Me.Label89.TabIndex = 117
        Me.Label89.Text = "J/m²K"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label90.Location = New System.Drawing.Point(658, 313)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(112, 13)
        Me.Label90.TabIndex = 118
        Me.Label90.Text = "keli,5 (nodo interno)"
        '
        'txtKEli2
        '
        Me.txtKEli2.Enabled = False
        Me.txtKEli2.Location = New System.Drawing.Point(798, 391)
        Me.txtKEli2.Name = "txtKEli2"
        Me.txtKEli2.Size = New System.Drawing.Size(75, 22)
        Me.txtKEli2.TabIndex = 121
        Me.txtKEli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli3
        '
        Me.txtKEli3.Enabled = False
        Me.txtKEli3.Location = New System.Drawing.Point(798, 364)
        Me.txtKEli3.Name = "txtKEli3"
        Me.txtKEli3.Size = New System.Drawing.Size(75, 22)
        Me.txtKEli3.TabIndex = 120
        Me.txtKEli3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli4
        '
        Me.txtKEli4.Enabled = False
        Me.txtKEli4.Location = New System.Drawing.Point(798, 337)
        Me.txtKEli4.Name = "txtKEli4"
        Me.txtKEli4.Size = New System.Drawing.Size(75, 22)
        Me.txtKEli4.TabIndex = 119
        Me.txtKEli4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKEli5
        '
        Me.txtKEli5.Enabled = False
        Me.txtKEli5.Location = New System.Drawing.Point(798, 310)
        Me.txtKEli5.Name = "txtKEli5"
        Me.txtKEli5.Size = New System.Drawing.Size(75, 22)
        Me.txtKEli5.TabIndex = 110
        Me.txtKEli5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(365, 421)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(114, 13)
        Me.Label74.TabIndex = 99
        Me.Label74.Text = "heli,1 (nodo esterno)"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(365, 394)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(35, 13)
        Me.Label75.TabIndex = 100
        Me.Label75.Text = "heli,2"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(365, 367)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(35, 13)
        Me.Label76.TabIndex = 101
        Me.Label76.Text = "heli,3"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(585, 421)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(41, 13)
        Me.Label77.TabIndex = 102
        Me.Label77.Text = "W/m²K"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(585, 394)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(41, 13)
        Me.Label79.TabIndex = 103
        Me.Label79.Text = "W/m²K"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(585, 367)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(41, 13)
        Me.Label80.TabIndex = 104
        Me.Label80.Text = "W/m²K"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(585, 340)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(41, 13)
        Me.Label81.TabIndex = 105
        Me.Label81.Text = "W/m²K"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(365, 340)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(113, 13)
        Me.Label82.TabIndex = 106
        Me.Label82.Text = "heli,4 (nodo interno)"
        '
        'txtHeli1
        '
        Me.txtHeli1.Enabled = False
        Me.txtHeli1.Location = New System.Drawing.Point(504, 418)
        Me.txtHeli1.Name = "txtHeli1"
        Me.txtHeli1.Size = New System.Drawing.Size(75, 22)
        Me.txtHeli1.TabIndex = 109
        Me.txtHeli1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli2
        '
        Me.txtHeli2.Enabled = False
        Me.txtHeli2.Location = New System.Drawing.Point(504, 391)
        Me.txtHeli2.Name = "txtHeli2"
        Me.txtHeli2.Size = New System.Drawing.Size(75, 22)
        Me.txtHeli2.TabIndex = 108
        Me.txtHeli2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli3
        '
        Me.txtHeli3.Enabled = False
        Me.txtHeli3.Location = New System.Drawing.Point(504, 364)
        Me.txtHeli3.Name = "txtHeli3"
        Me.txtHeli3.Size = New System.Drawing.Size(75, 22)
        Me.txtHeli3.TabIndex = 107
        Me.txtHeli3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHeli4
        '
        Me.txtHeli4.Enabled = False
        Me.txtHeli4.Location = New System.Drawing.Point(504, 337)
        Me.txtHeli4.Name = "txtHeli4"
        Me.txtHeli4.Size = New System.Drawing.Size(75, 22)
        Me.txtHeli4.TabIndex = 98
        Me.txtHeli4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkOrario_SchemaUtente
        '
        Me.chkOrario_SchemaUtente.AutoSize = True
        '
        '
        '
        Me.chkOrario_SchemaUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrario_SchemaUtente.Location = New System.Drawing.Point(368, 313)
        Me.chkOrario_SchemaUtente.Name = "chkOrario_SchemaUtente"
        Me.chkOrario_SchemaUtente.Size = New System.Drawing.Size(114, 17)
        Me.chkOrario_SchemaUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkOrario_SchemaUtente.TabIndex = 97
        Me.chkOrario_SchemaUtente.Text = "Modello RC utente"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(19, 391)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(156, 13)
        Me.Label53.TabIndex = 94
        Me.Label53.Text = "Coeff. convettivo interno, hci"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(19, 364)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(147, 13)
        Me.Label24.TabIndex = 94
        Me.Label24.Text = "Coeff. radiativo interno, hri"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(19, 337)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(160, 13)
        Me.Label23.TabIndex = 94
        Me.Label23.Text = "Coeff. convettivo esterno, hce"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(293, 394)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(41, 13)
        Me.Label73.TabIndex = 94
        Me.Label73.Text = "W/m²K"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(293, 367)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 13)
        Me.Label72.TabIndex = 94
        Me.Label72.Text = "W/m²K"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(293, 340)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(41, 13)
        Me.Label71.TabIndex = 94
        Me.Label71.Text = "W/m²K"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(293, 313)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 13)
        Me.Label54.TabIndex = 94
        Me.Label54.Text = "W/m²K"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(19, 310)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(151, 13)
        Me.Label22.TabIndex = 94
        Me.Label22.Text = "Coeff. radiativo esterno, hre"
        '
        'txthci
        '
        Me.txthci.Location = New System.Drawing.Point(212, 391)
        Me.txthci.Name = "txthci"
        Me.txthci.Size = New System.Drawing.Size(75, 22)
        Me.txthci.TabIndex = 3
        Me.txthci.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthri
        '
        Me.txthri.Location = New System.Drawing.Point(212, 364)
        Me.txthri.Name = "txthri"
        Me.txthri.Size = New System.Drawing.Size(75, 22)
        Me.txthri.TabIndex = 95
        Me.txthri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthce
        '
        Me.txthce.Location = New System.Drawing.Point(212, 337)
        Me.txthce.Name = "txthce"
        Me.txthce.Size = New System.Drawing.Size(75, 22)
        Me.txthce.TabIndex = 94
        Me.txthce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthre
        '
        Me.txthre.Location = New System.Drawing.Point(212, 310)
        Me.txthre.Name = "txthre"
        Me.txthre.Size = New System.Drawing.Size(75, 22)
        Me.txthre.TabIndex = 2
        Me.txthre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrOpaca_Dinamico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMotoreOrario)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Dinamico"
        Me.Size = New System.Drawing.Size(906, 589)
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridControlNodi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMotoreOrario.ResumeLayout(False)
        Me.PanelMotoreOrario.PerformLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GridControlNodi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelMotoreOrario As System.Windows.Forms.Panel
    Friend WithEvents chkAlfaSol As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblAlfaSol As System.Windows.Forms.Label
    Friend WithEvents txtAlfaSol As System.Windows.Forms.TextBox
    Friend WithEvents sfondo_KEli5 As System.Windows.Forms.Label
    Friend WithEvents sfondo_KEli4 As System.Windows.Forms.Label
    Friend WithEvents sfondo_KEli3 As System.Windows.Forms.Label
    Friend WithEvents sfondo_KEli2 As System.Windows.Forms.Label
    Friend WithEvents sfondo_KEli1 As System.Windows.Forms.Label
    Friend WithEvents sfondo_Heli4 As System.Windows.Forms.Label
    Friend WithEvents sfondo_Heli3 As System.Windows.Forms.Label
    Friend WithEvents sfondo_Heli2 As System.Windows.Forms.Label
    Friend WithEvents sfondo_Heli1 As System.Windows.Forms.Label
    Friend WithEvents sfondo_hri As System.Windows.Forms.Label
    Friend WithEvents sfondo_hci As System.Windows.Forms.Label
    Friend WithEvents sfondo_hce As System.Windows.Forms.Label
    Friend WithEvents sfondo_hre As System.Windows.Forms.Label
    Friend WithEvents PicSchemaRC As System.Windows.Forms.PictureBox
    Friend WithEvents btnCalcolaRC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCalcolaRC_Interna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_esterna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_distribuita As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_centrale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolaRC_ie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents txtKEli1 As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtKEli2 As System.Windows.Forms.TextBox
    Friend WithEvents txtKEli3 As System.Windows.Forms.TextBox
    Friend WithEvents txtKEli4 As System.Windows.Forms.TextBox
    Friend WithEvents txtKEli5 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtHeli1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeli2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeli3 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeli4 As System.Windows.Forms.TextBox
    Friend WithEvents chkOrario_SchemaUtente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txthci As System.Windows.Forms.TextBox
    Friend WithEvents txthri As System.Windows.Forms.TextBox
    Friend WithEvents txthce As System.Windows.Forms.TextBox
    Friend WithEvents txthre As System.Windows.Forms.TextBox

End Class
