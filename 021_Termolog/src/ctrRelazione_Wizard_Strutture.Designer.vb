Partial Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_Strutture))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Pareti_Esterno = New System.Windows.Forms.NumericUpDown()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPareti_Y_Esterno = New System.Windows.Forms.TextBox()
        Me.txtPareti_U_Esterno = New System.Windows.Forms.TextBox()
        Me.cmbPareti_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblParetiEsterno = New System.Windows.Forms.Label()
        Me.lblParetiVanoScale = New System.Windows.Forms.Label()
        Me.lblSoffittoEsterno = New System.Windows.Forms.Label()
        Me.lblSoffittoSottotetto = New System.Windows.Forms.Label()
        Me.lblPavimentoEsterno = New System.Windows.Forms.Label()
        Me.lblPavimentoTerreno = New System.Windows.Forms.Label()
        Me.lblPavimentoCantina = New System.Windows.Forms.Label()
        Me.cmbPareti_Vano1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto_Sottotetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Terreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Cantina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPareti_U_Vano1 = New System.Windows.Forms.TextBox()
        Me.txtSoffitto_U_Esterno = New System.Windows.Forms.TextBox()
        Me.txtSoffitto_U_Sottotetto = New System.Windows.Forms.TextBox()
        Me.txtPavimento_U_Esterno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_U_Terreno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_U_Cantina = New System.Windows.Forms.TextBox()
        Me.txtPareti_Y_Vano1 = New System.Windows.Forms.TextBox()
        Me.txtSoffitto_Y_Esterno = New System.Windows.Forms.TextBox()
        Me.txtSoffitto_Y_SottoTetto = New System.Windows.Forms.TextBox()
        Me.txtPavimento_Y_Esterno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_Y_Terreno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_Y_Cantina = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblPavimentoGarage = New System.Windows.Forms.Label()
        Me.cmbPavimento_Garage = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPavimento_U_Garage = New System.Windows.Forms.TextBox()
        Me.txtPavimento_Y_Garage = New System.Windows.Forms.TextBox()
        Me.cmbPareti_Tipo_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPareti_Tipo_Vano1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto_Tipo_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto_Tipo_SottoTetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Tipo_Esterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Tipo_Terreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Tipo_Cantina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Tipo_Garage = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Pareti_Vano1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Soffitto_Esterno = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Soffitto_SottoTetto = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Pavimento_Esterno = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Pavimento_Terreno = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Pavimento_Cantina = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Pavimento_Garage = New System.Windows.Forms.NumericUpDown()
        Me.lblParetiAltro = New System.Windows.Forms.Label()
        Me.cmbPareti_Tipo_Vano2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPareti_Vano2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.NumericUpDown_Pareti_Vano2 = New System.Windows.Forms.NumericUpDown()
        Me.txtPareti_U_Vano2 = New System.Windows.Forms.TextBox()
        Me.txtPareti_Y_Vano2 = New System.Windows.Forms.TextBox()
        Me.lblPortaIng = New System.Windows.Forms.Label()
        Me.cmbPorta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.NumericUpDown_Porta = New System.Windows.Forms.NumericUpDown()
        Me.txtPorta_U = New System.Windows.Forms.TextBox()
        Me.txtPorta_Y = New System.Windows.Forms.TextBox()
        Me.lblParetiEdConf = New System.Windows.Forms.Label()
        Me.cmbPareti_Tipo_EC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPareti_EC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.NumericUpDown_Pareti_EC = New System.Windows.Forms.NumericUpDown()
        Me.txtPareti_U_EC = New System.Windows.Forms.TextBox()
        Me.txtPareti_Y_EC = New System.Windows.Forms.TextBox()
        Me.lblSoffittoEdConf = New System.Windows.Forms.Label()
        Me.lblPavimentoEdConf = New System.Windows.Forms.Label()
        Me.cmbSoffitto_Tipo_interno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_Tipo_interno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSoffitto_interno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimento_interno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.NumericUpDown_Soffitto_interno = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Pavimento_interno = New System.Windows.Forms.NumericUpDown()
        Me.txtSoffitto_U_interno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_U_interno = New System.Windows.Forms.TextBox()
        Me.txtSoffitto_Y_interno = New System.Windows.Forms.TextBox()
        Me.txtPavimento_Y_interno = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.NumericUpDown_Pareti_Esterno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown_Pareti_Vano1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Soffitto_Esterno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Soffitto_SottoTetto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pavimento_Esterno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pavimento_Terreno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pavimento_Cantina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pavimento_Garage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pareti_Vano2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Porta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pareti_EC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Soffitto_interno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Pavimento_interno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pareti_Esterno, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_Y_Esterno, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_U_Esterno, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Esterno, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblParetiEsterno, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblParetiVanoScale, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoffittoEsterno, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoffittoSottotetto, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPavimentoEsterno, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPavimentoTerreno, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPavimentoCantina, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Vano1, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_Esterno, 4, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_Sottotetto, 4, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Esterno, 4, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Terreno, 4, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Cantina, 4, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_U_Vano1, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_U_Esterno, 6, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_U_Sottotetto, 6, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_U_Esterno, 6, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_U_Terreno, 6, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_U_Cantina, 6, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_Y_Vano1, 7, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_Y_Esterno, 7, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_Y_SottoTetto, 7, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_Y_Esterno, 7, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_Y_Terreno, 7, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_Y_Cantina, 7, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPavimentoGarage, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Garage, 4, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_U_Garage, 6, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_Y_Garage, 7, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Tipo_Esterno, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Tipo_Vano1, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_Tipo_Esterno, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_Tipo_SottoTetto, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Tipo_Esterno, 3, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Tipo_Terreno, 3, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Tipo_Cantina, 3, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Tipo_Garage, 3, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pareti_Vano1, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Soffitto_Esterno, 5, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Soffitto_SottoTetto, 5, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pavimento_Esterno, 5, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pavimento_Terreno, 5, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pavimento_Cantina, 5, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pavimento_Garage, 5, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.lblParetiAltro, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Tipo_Vano2, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Vano2, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pareti_Vano2, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_U_Vano2, 6, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_Y_Vano2, 7, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPortaIng, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPorta, 3, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Porta, 5, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPorta_U, 6, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPorta_Y, 7, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.lblParetiEdConf, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_Tipo_EC, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPareti_EC, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pareti_EC, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_U_EC, 6, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPareti_Y_EC, 7, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoffittoEdConf, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPavimentoEdConf, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_Tipo_interno, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_Tipo_interno, 3, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSoffitto_interno, 4, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPavimento_interno, 4, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Soffitto_interno, 5, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Pavimento_interno, 5, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_U_interno, 6, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_U_interno, 6, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSoffitto_Y_interno, 7, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPavimento_Y_interno, 7, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 1, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label25, 9)
        Me.Label25.Name = "Label25"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        Me.TableLayoutPanel1.SetRowSpan(Me.Panel3, 6)
        '
        'Label23
        '
        Me.Label23.Image = My.Resources.Resources.pavimento1
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'NumericUpDown_Pareti_Esterno
        '
        resources.ApplyResources(Me.NumericUpDown_Pareti_Esterno, "NumericUpDown_Pareti_Esterno")
        Me.NumericUpDown_Pareti_Esterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pareti_Esterno.Name = "NumericUpDown_Pareti_Esterno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pareti_Esterno, resources.GetString("NumericUpDown_Pareti_Esterno.ToolTip"))
        Me.NumericUpDown_Pareti_Esterno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.TableLayoutPanel1.SetRowSpan(Me.Panel2, 3)
        '
        'Label22
        '
        Me.Label22.Image = My.Resources.Resources.soffitto1
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtPareti_Y_Esterno
        '
        resources.ApplyResources(Me.txtPareti_Y_Esterno, "txtPareti_Y_Esterno")
        Me.txtPareti_Y_Esterno.Name = "txtPareti_Y_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtPareti_Y_Esterno, resources.GetString("txtPareti_Y_Esterno.ToolTip"))
        '
        'txtPareti_U_Esterno
        '
        resources.ApplyResources(Me.txtPareti_U_Esterno, "txtPareti_U_Esterno")
        Me.txtPareti_U_Esterno.Name = "txtPareti_U_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtPareti_U_Esterno, resources.GetString("txtPareti_U_Esterno.ToolTip"))
        '
        'cmbPareti_Esterno
        '
        Me.cmbPareti_Esterno.DisplayMember = "Text"
        Me.cmbPareti_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Esterno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPareti_Esterno, "cmbPareti_Esterno")
        Me.cmbPareti_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Esterno.FormattingEnabled = True
        Me.cmbPareti_Esterno.Name = "cmbPareti_Esterno"
        Me.cmbPareti_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Esterno, resources.GetString("cmbPareti_Esterno.ToolTip"))
        '
        'lblParetiEsterno
        '
        resources.ApplyResources(Me.lblParetiEsterno, "lblParetiEsterno")
        Me.lblParetiEsterno.Name = "lblParetiEsterno"
        '
        'lblParetiVanoScale
        '
        resources.ApplyResources(Me.lblParetiVanoScale, "lblParetiVanoScale")
        Me.lblParetiVanoScale.Name = "lblParetiVanoScale"
        '
        'lblSoffittoEsterno
        '
        resources.ApplyResources(Me.lblSoffittoEsterno, "lblSoffittoEsterno")
        Me.lblSoffittoEsterno.Name = "lblSoffittoEsterno"
        '
        'lblSoffittoSottotetto
        '
        resources.ApplyResources(Me.lblSoffittoSottotetto, "lblSoffittoSottotetto")
        Me.lblSoffittoSottotetto.Name = "lblSoffittoSottotetto"
        '
        'lblPavimentoEsterno
        '
        resources.ApplyResources(Me.lblPavimentoEsterno, "lblPavimentoEsterno")
        Me.lblPavimentoEsterno.Name = "lblPavimentoEsterno"
        '
        'lblPavimentoTerreno
        '
        resources.ApplyResources(Me.lblPavimentoTerreno, "lblPavimentoTerreno")
        Me.lblPavimentoTerreno.Name = "lblPavimentoTerreno"
        '
        'lblPavimentoCantina
        '
        resources.ApplyResources(Me.lblPavimentoCantina, "lblPavimentoCantina")
        Me.lblPavimentoCantina.Name = "lblPavimentoCantina"
        '
        'cmbPareti_Vano1
        '
        Me.cmbPareti_Vano1.DisplayMember = "Text"
        Me.cmbPareti_Vano1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Vano1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Vano1.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPareti_Vano1, "cmbPareti_Vano1")
        Me.cmbPareti_Vano1.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Vano1.FormattingEnabled = True
        Me.cmbPareti_Vano1.Name = "cmbPareti_Vano1"
        Me.cmbPareti_Vano1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Vano1, resources.GetString("cmbPareti_Vano1.ToolTip"))
        '
        'cmbSoffitto_Esterno
        '
        Me.cmbSoffitto_Esterno.DisplayMember = "Text"
        Me.cmbSoffitto_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_Esterno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbSoffitto_Esterno, "cmbSoffitto_Esterno")
        Me.cmbSoffitto_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_Esterno.FormattingEnabled = True
        Me.cmbSoffitto_Esterno.Name = "cmbSoffitto_Esterno"
        Me.cmbSoffitto_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto_Esterno, resources.GetString("cmbSoffitto_Esterno.ToolTip"))
        '
        'cmbSoffitto_Sottotetto
        '
        Me.cmbSoffitto_Sottotetto.DisplayMember = "Text"
        Me.cmbSoffitto_Sottotetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_Sottotetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_Sottotetto.DropDownWidth = 350
        resources.ApplyResources(Me.cmbSoffitto_Sottotetto, "cmbSoffitto_Sottotetto")
        Me.cmbSoffitto_Sottotetto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_Sottotetto.FormattingEnabled = True
        Me.cmbSoffitto_Sottotetto.Name = "cmbSoffitto_Sottotetto"
        Me.cmbSoffitto_Sottotetto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto_Sottotetto, resources.GetString("cmbSoffitto_Sottotetto.ToolTip"))
        '
        'cmbPavimento_Esterno
        '
        Me.cmbPavimento_Esterno.DisplayMember = "Text"
        Me.cmbPavimento_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Esterno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPavimento_Esterno, "cmbPavimento_Esterno")
        Me.cmbPavimento_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Esterno.FormattingEnabled = True
        Me.cmbPavimento_Esterno.Name = "cmbPavimento_Esterno"
        Me.cmbPavimento_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Esterno, resources.GetString("cmbPavimento_Esterno.ToolTip"))
        '
        'cmbPavimento_Terreno
        '
        Me.cmbPavimento_Terreno.DisplayMember = "Text"
        Me.cmbPavimento_Terreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Terreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Terreno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPavimento_Terreno, "cmbPavimento_Terreno")
        Me.cmbPavimento_Terreno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Terreno.FormattingEnabled = True
        Me.cmbPavimento_Terreno.Name = "cmbPavimento_Terreno"
        Me.cmbPavimento_Terreno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Terreno, resources.GetString("cmbPavimento_Terreno.ToolTip"))
        '
        'cmbPavimento_Cantina
        '
        Me.cmbPavimento_Cantina.DisplayMember = "Text"
        Me.cmbPavimento_Cantina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Cantina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Cantina.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPavimento_Cantina, "cmbPavimento_Cantina")
        Me.cmbPavimento_Cantina.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Cantina.FormattingEnabled = True
        Me.cmbPavimento_Cantina.Name = "cmbPavimento_Cantina"
        Me.cmbPavimento_Cantina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Cantina, resources.GetString("cmbPavimento_Cantina.ToolTip"))
        '
        'txtPareti_U_Vano1
        '
        resources.ApplyResources(Me.txtPareti_U_Vano1, "txtPareti_U_Vano1")
        Me.txtPareti_U_Vano1.Name = "txtPareti_U_Vano1"
        Me.ToolTip1.SetToolTip(Me.txtPareti_U_Vano1, resources.GetString("txtPareti_U_Vano1.ToolTip"))
        '
        'txtSoffitto_U_Esterno
        '
        resources.ApplyResources(Me.txtSoffitto_U_Esterno, "txtSoffitto_U_Esterno")
        Me.txtSoffitto_U_Esterno.Name = "txtSoffitto_U_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_U_Esterno, resources.GetString("txtSoffitto_U_Esterno.ToolTip"))
        '
        'txtSoffitto_U_Sottotetto
        '
        resources.ApplyResources(Me.txtSoffitto_U_Sottotetto, "txtSoffitto_U_Sottotetto")
        Me.txtSoffitto_U_Sottotetto.Name = "txtSoffitto_U_Sottotetto"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_U_Sottotetto, resources.GetString("txtSoffitto_U_Sottotetto.ToolTip"))
        '
        'txtPavimento_U_Esterno
        '
        resources.ApplyResources(Me.txtPavimento_U_Esterno, "txtPavimento_U_Esterno")
        Me.txtPavimento_U_Esterno.Name = "txtPavimento_U_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_U_Esterno, resources.GetString("txtPavimento_U_Esterno.ToolTip"))
        '
        'txtPavimento_U_Terreno
        '
        resources.ApplyResources(Me.txtPavimento_U_Terreno, "txtPavimento_U_Terreno")
        Me.txtPavimento_U_Terreno.Name = "txtPavimento_U_Terreno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_U_Terreno, resources.GetString("txtPavimento_U_Terreno.ToolTip"))
        '
        'txtPavimento_U_Cantina
        '
        resources.ApplyResources(Me.txtPavimento_U_Cantina, "txtPavimento_U_Cantina")
        Me.txtPavimento_U_Cantina.Name = "txtPavimento_U_Cantina"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_U_Cantina, resources.GetString("txtPavimento_U_Cantina.ToolTip"))
        '
        'txtPareti_Y_Vano1
        '
        resources.ApplyResources(Me.txtPareti_Y_Vano1, "txtPareti_Y_Vano1")
        Me.txtPareti_Y_Vano1.Name = "txtPareti_Y_Vano1"
        Me.ToolTip1.SetToolTip(Me.txtPareti_Y_Vano1, resources.GetString("txtPareti_Y_Vano1.ToolTip"))
        '
        'txtSoffitto_Y_Esterno
        '
        resources.ApplyResources(Me.txtSoffitto_Y_Esterno, "txtSoffitto_Y_Esterno")
        Me.txtSoffitto_Y_Esterno.Name = "txtSoffitto_Y_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_Y_Esterno, resources.GetString("txtSoffitto_Y_Esterno.ToolTip"))
        '
        'txtSoffitto_Y_SottoTetto
        '
        resources.ApplyResources(Me.txtSoffitto_Y_SottoTetto, "txtSoffitto_Y_SottoTetto")
        Me.txtSoffitto_Y_SottoTetto.Name = "txtSoffitto_Y_SottoTetto"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_Y_SottoTetto, resources.GetString("txtSoffitto_Y_SottoTetto.ToolTip"))
        '
        'txtPavimento_Y_Esterno
        '
        resources.ApplyResources(Me.txtPavimento_Y_Esterno, "txtPavimento_Y_Esterno")
        Me.txtPavimento_Y_Esterno.Name = "txtPavimento_Y_Esterno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_Y_Esterno, resources.GetString("txtPavimento_Y_Esterno.ToolTip"))
        '
        'txtPavimento_Y_Terreno
        '
        resources.ApplyResources(Me.txtPavimento_Y_Terreno, "txtPavimento_Y_Terreno")
        Me.txtPavimento_Y_Terreno.Name = "txtPavimento_Y_Terreno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_Y_Terreno, resources.GetString("txtPavimento_Y_Terreno.ToolTip"))
        '
        'txtPavimento_Y_Cantina
        '
        resources.ApplyResources(Me.txtPavimento_Y_Cantina, "txtPavimento_Y_Cantina")
        Me.txtPavimento_Y_Cantina.Name = "txtPavimento_Y_Cantina"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_Y_Cantina, resources.GetString("txtPavimento_Y_Cantina.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblPavimentoGarage
        '
        resources.ApplyResources(Me.lblPavimentoGarage, "lblPavimentoGarage")
        Me.lblPavimentoGarage.Name = "lblPavimentoGarage"
        '
        'cmbPavimento_Garage
        '
        Me.cmbPavimento_Garage.DisplayMember = "Text"
        Me.cmbPavimento_Garage.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Garage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Garage.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPavimento_Garage, "cmbPavimento_Garage")
        Me.cmbPavimento_Garage.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Garage.FormattingEnabled = True
        Me.cmbPavimento_Garage.Name = "cmbPavimento_Garage"
        Me.cmbPavimento_Garage.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Garage, resources.GetString("cmbPavimento_Garage.ToolTip"))
        '
        'txtPavimento_U_Garage
        '
        resources.ApplyResources(Me.txtPavimento_U_Garage, "txtPavimento_U_Garage")
        Me.txtPavimento_U_Garage.Name = "txtPavimento_U_Garage"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_U_Garage, resources.GetString("txtPavimento_U_Garage.ToolTip"))
        '
        'txtPavimento_Y_Garage
        '
        resources.ApplyResources(Me.txtPavimento_Y_Garage, "txtPavimento_Y_Garage")
        Me.txtPavimento_Y_Garage.Name = "txtPavimento_Y_Garage"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_Y_Garage, resources.GetString("txtPavimento_Y_Garage.ToolTip"))
        '
        'cmbPareti_Tipo_Esterno
        '
        Me.cmbPareti_Tipo_Esterno.DisplayMember = "Text"
        Me.cmbPareti_Tipo_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Tipo_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Tipo_Esterno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPareti_Tipo_Esterno, "cmbPareti_Tipo_Esterno")
        Me.cmbPareti_Tipo_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Tipo_Esterno.FormattingEnabled = True
        Me.cmbPareti_Tipo_Esterno.Name = "cmbPareti_Tipo_Esterno"
        Me.cmbPareti_Tipo_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Tipo_Esterno, resources.GetString("cmbPareti_Tipo_Esterno.ToolTip"))
        '
        'cmbPareti_Tipo_Vano1
        '
        Me.cmbPareti_Tipo_Vano1.DisplayMember = "Text"
        Me.cmbPareti_Tipo_Vano1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Tipo_Vano1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Tipo_Vano1.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPareti_Tipo_Vano1, "cmbPareti_Tipo_Vano1")
        Me.cmbPareti_Tipo_Vano1.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Tipo_Vano1.FormattingEnabled = True
        Me.cmbPareti_Tipo_Vano1.Name = "cmbPareti_Tipo_Vano1"
        Me.cmbPareti_Tipo_Vano1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Tipo_Vano1, resources.GetString("cmbPareti_Tipo_Vano1.ToolTip"))
        '
        'cmbSoffitto_Tipo_Esterno
        '
        Me.cmbSoffitto_Tipo_Esterno.DisplayMember = "Text"
        Me.cmbSoffitto_Tipo_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_Tipo_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_Tipo_Esterno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbSoffitto_Tipo_Esterno, "cmbSoffitto_Tipo_Esterno")
        Me.cmbSoffitto_Tipo_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_Tipo_Esterno.FormattingEnabled = True
        Me.cmbSoffitto_Tipo_Esterno.Name = "cmbSoffitto_Tipo_Esterno"
        Me.cmbSoffitto_Tipo_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto_Tipo_Esterno, resources.GetString("cmbSoffitto_Tipo_Esterno.ToolTip"))
        '
        'cmbSoffitto_Tipo_SottoTetto
        '
        Me.cmbSoffitto_Tipo_SottoTetto.DisplayMember = "Text"
        Me.cmbSoffitto_Tipo_SottoTetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_Tipo_SottoTetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_Tipo_SottoTetto.DropDownWidth = 300
        resources.ApplyResources(Me.cmbSoffitto_Tipo_SottoTetto, "cmbSoffitto_Tipo_SottoTetto")
        Me.cmbSoffitto_Tipo_SottoTetto.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_Tipo_SottoTetto.FormattingEnabled = True
        Me.cmbSoffitto_Tipo_SottoTetto.Name = "cmbSoffitto_Tipo_SottoTetto"
        Me.cmbSoffitto_Tipo_SottoTetto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto_Tipo_SottoTetto, resources.GetString("cmbSoffitto_Tipo_SottoTetto.ToolTip"))
        '
        'cmbPavimento_Tipo_Esterno
        '
        Me.cmbPavimento_Tipo_Esterno.DisplayMember = "Text"
        Me.cmbPavimento_Tipo_Esterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Tipo_Esterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Tipo_Esterno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPavimento_Tipo_Esterno, "cmbPavimento_Tipo_Esterno")
        Me.cmbPavimento_Tipo_Esterno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Tipo_Esterno.FormattingEnabled = True
        Me.cmbPavimento_Tipo_Esterno.Name = "cmbPavimento_Tipo_Esterno"
        Me.cmbPavimento_Tipo_Esterno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Tipo_Esterno, resources.GetString("cmbPavimento_Tipo_Esterno.ToolTip"))
        '
        'cmbPavimento_Tipo_Terreno
        '
        Me.cmbPavimento_Tipo_Terreno.DisplayMember = "Text"
        Me.cmbPavimento_Tipo_Terreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Tipo_Terreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Tipo_Terreno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPavimento_Tipo_Terreno, "cmbPavimento_Tipo_Terreno")
        Me.cmbPavimento_Tipo_Terreno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Tipo_Terreno.FormattingEnabled = True
        Me.cmbPavimento_Tipo_Terreno.Name = "cmbPavimento_Tipo_Terreno"
        Me.cmbPavimento_Tipo_Terreno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Tipo_Terreno, resources.GetString("cmbPavimento_Tipo_Terreno.ToolTip"))
        '
        'cmbPavimento_Tipo_Cantina
        '
        Me.cmbPavimento_Tipo_Cantina.DisplayMember = "Text"
        Me.cmbPavimento_Tipo_Cantina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Tipo_Cantina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Tipo_Cantina.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPavimento_Tipo_Cantina, "cmbPavimento_Tipo_Cantina")
        Me.cmbPavimento_Tipo_Cantina.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Tipo_Cantina.FormattingEnabled = True
        Me.cmbPavimento_Tipo_Cantina.Name = "cmbPavimento_Tipo_Cantina"
        Me.cmbPavimento_Tipo_Cantina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Tipo_Cantina, resources.GetString("cmbPavimento_Tipo_Cantina.ToolTip"))
        '
        'cmbPavimento_Tipo_Garage
        '
        Me.cmbPavimento_Tipo_Garage.DisplayMember = "Text"
        Me.cmbPavimento_Tipo_Garage.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Tipo_Garage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Tipo_Garage.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPavimento_Tipo_Garage, "cmbPavimento_Tipo_Garage")
        Me.cmbPavimento_Tipo_Garage.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Tipo_Garage.FormattingEnabled = True
        Me.cmbPavimento_Tipo_Garage.Name = "cmbPavimento_Tipo_Garage"
        Me.cmbPavimento_Tipo_Garage.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_Tipo_Garage, resources.GetString("cmbPavimento_Tipo_Garage.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'NumericUpDown_Pareti_Vano1
        '
        resources.ApplyResources(Me.NumericUpDown_Pareti_Vano1, "NumericUpDown_Pareti_Vano1")
        Me.NumericUpDown_Pareti_Vano1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pareti_Vano1.Name = "NumericUpDown_Pareti_Vano1"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pareti_Vano1, resources.GetString("NumericUpDown_Pareti_Vano1.ToolTip"))
        Me.NumericUpDown_Pareti_Vano1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Soffitto_Esterno
        '
        resources.ApplyResources(Me.NumericUpDown_Soffitto_Esterno, "NumericUpDown_Soffitto_Esterno")
        Me.NumericUpDown_Soffitto_Esterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Soffitto_Esterno.Name = "NumericUpDown_Soffitto_Esterno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Soffitto_Esterno, resources.GetString("NumericUpDown_Soffitto_Esterno.ToolTip"))
        Me.NumericUpDown_Soffitto_Esterno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Soffitto_SottoTetto
        '
        resources.ApplyResources(Me.NumericUpDown_Soffitto_SottoTetto, "NumericUpDown_Soffitto_SottoTetto")
        Me.NumericUpDown_Soffitto_SottoTetto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Soffitto_SottoTetto.Name = "NumericUpDown_Soffitto_SottoTetto"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Soffitto_SottoTetto, resources.GetString("NumericUpDown_Soffitto_SottoTetto.ToolTip"))
        Me.NumericUpDown_Soffitto_SottoTetto.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Pavimento_Esterno
        '
        resources.ApplyResources(Me.NumericUpDown_Pavimento_Esterno, "NumericUpDown_Pavimento_Esterno")
        Me.NumericUpDown_Pavimento_Esterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pavimento_Esterno.Name = "NumericUpDown_Pavimento_Esterno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pavimento_Esterno, resources.GetString("NumericUpDown_Pavimento_Esterno.ToolTip"))
        Me.NumericUpDown_Pavimento_Esterno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Pavimento_Terreno
        '
        resources.ApplyResources(Me.NumericUpDown_Pavimento_Terreno, "NumericUpDown_Pavimento_Terreno")
        Me.NumericUpDown_Pavimento_Terreno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pavimento_Terreno.Name = "NumericUpDown_Pavimento_Terreno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pavimento_Terreno, resources.GetString("NumericUpDown_Pavimento_Terreno.ToolTip"))
        Me.NumericUpDown_Pavimento_Terreno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Pavimento_Cantina
        '
        resources.ApplyResources(Me.NumericUpDown_Pavimento_Cantina, "NumericUpDown_Pavimento_Cantina")
        Me.NumericUpDown_Pavimento_Cantina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pavimento_Cantina.Name = "NumericUpDown_Pavimento_Cantina"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pavimento_Cantina, resources.GetString("NumericUpDown_Pavimento_Cantina.ToolTip"))
        Me.NumericUpDown_Pavimento_Cantina.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Pavimento_Garage
        '
        resources.ApplyResources(Me.NumericUpDown_Pavimento_Garage, "NumericUpDown_Pavimento_Garage")
        Me.NumericUpDown_Pavimento_Garage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pavimento_Garage.Name = "NumericUpDown_Pavimento_Garage"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pavimento_Garage, resources.GetString("NumericUpDown_Pavimento_Garage.ToolTip"))
        Me.NumericUpDown_Pavimento_Garage.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'lblParetiAltro
        '
        resources.ApplyResources(Me.lblParetiAltro, "lblParetiAltro")
        Me.lblParetiAltro.Name = "lblParetiAltro"
        '
        'cmbPareti_Tipo_Vano2
        '
        Me.cmbPareti_Tipo_Vano2.DisplayMember = "Text"
        Me.cmbPareti_Tipo_Vano2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Tipo_Vano2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Tipo_Vano2.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPareti_Tipo_Vano2, "cmbPareti_Tipo_Vano2")
        Me.cmbPareti_Tipo_Vano2.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Tipo_Vano2.FormattingEnabled = True
        Me.cmbPareti_Tipo_Vano2.Name = "cmbPareti_Tipo_Vano2"
        Me.cmbPareti_Tipo_Vano2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Tipo_Vano2, resources.GetString("cmbPareti_Tipo_Vano2.ToolTip"))
        '
        'cmbPareti_Vano2
        '
        Me.cmbPareti_Vano2.DisplayMember = "Text"
        Me.cmbPareti_Vano2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Vano2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Vano2.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPareti_Vano2, "cmbPareti_Vano2")
        Me.cmbPareti_Vano2.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Vano2.FormattingEnabled = True
        Me.cmbPareti_Vano2.Name = "cmbPareti_Vano2"
        Me.cmbPareti_Vano2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Vano2, resources.GetString("cmbPareti_Vano2.ToolTip"))
        '
        'NumericUpDown_Pareti_Vano2
        '
        resources.ApplyResources(Me.NumericUpDown_Pareti_Vano2, "NumericUpDown_Pareti_Vano2")
        Me.NumericUpDown_Pareti_Vano2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pareti_Vano2.Name = "NumericUpDown_Pareti_Vano2"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pareti_Vano2, resources.GetString("NumericUpDown_Pareti_Vano2.ToolTip"))
        Me.NumericUpDown_Pareti_Vano2.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtPareti_U_Vano2
        '
        resources.ApplyResources(Me.txtPareti_U_Vano2, "txtPareti_U_Vano2")
        Me.txtPareti_U_Vano2.Name = "txtPareti_U_Vano2"
        Me.ToolTip1.SetToolTip(Me.txtPareti_U_Vano2, resources.GetString("txtPareti_U_Vano2.ToolTip"))
        '
        'txtPareti_Y_Vano2
        '
        resources.ApplyResources(Me.txtPareti_Y_Vano2, "txtPareti_Y_Vano2")
        Me.txtPareti_Y_Vano2.Name = "txtPareti_Y_Vano2"
        Me.ToolTip1.SetToolTip(Me.txtPareti_Y_Vano2, resources.GetString("txtPareti_Y_Vano2.ToolTip"))
        '
        'lblPortaIng
        '
        resources.ApplyResources(Me.lblPortaIng, "lblPortaIng")
        Me.lblPortaIng.Name = "lblPortaIng"
        '
        'cmbPorta
        '
        resources.ApplyResources(Me.cmbPorta, "cmbPorta")
        Me.cmbPorta.DisplayMember = "Text"
        Me.cmbPorta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorta.DropDownWidth = 300
        Me.cmbPorta.ForeColor = System.Drawing.Color.Black
        Me.cmbPorta.FormattingEnabled = True
        Me.cmbPorta.Name = "cmbPorta"
        Me.cmbPorta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPorta, resources.GetString("cmbPorta.ToolTip"))
        '
        'NumericUpDown_Porta
        '
        resources.ApplyResources(Me.NumericUpDown_Porta, "NumericUpDown_Porta")
        Me.NumericUpDown_Porta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Porta.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Porta.Name = "NumericUpDown_Porta"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Porta, resources.GetString("NumericUpDown_Porta.ToolTip"))
        Me.NumericUpDown_Porta.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'txtPorta_U
        '
        resources.ApplyResources(Me.txtPorta_U, "txtPorta_U")
        Me.txtPorta_U.Name = "txtPorta_U"
        Me.ToolTip1.SetToolTip(Me.txtPorta_U, resources.GetString("txtPorta_U.ToolTip"))
        '
        'txtPorta_Y
        '
        resources.ApplyResources(Me.txtPorta_Y, "txtPorta_Y")
        Me.txtPorta_Y.Name = "txtPorta_Y"
        Me.ToolTip1.SetToolTip(Me.txtPorta_Y, resources.GetString("txtPorta_Y.ToolTip"))
        '
        'lblParetiEdConf
        '
        resources.ApplyResources(Me.lblParetiEdConf, "lblParetiEdConf")
        Me.lblParetiEdConf.Name = "lblParetiEdConf"
        '
        'cmbPareti_Tipo_EC
        '
        Me.cmbPareti_Tipo_EC.DisplayMember = "Text"
        Me.cmbPareti_Tipo_EC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_Tipo_EC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_Tipo_EC.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPareti_Tipo_EC, "cmbPareti_Tipo_EC")
        Me.cmbPareti_Tipo_EC.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_Tipo_EC.FormattingEnabled = True
        Me.cmbPareti_Tipo_EC.Name = "cmbPareti_Tipo_EC"
        Me.cmbPareti_Tipo_EC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_Tipo_EC, resources.GetString("cmbPareti_Tipo_EC.ToolTip"))
        '
        'cmbPareti_EC
        '
        Me.cmbPareti_EC.DisplayMember = "Text"
        Me.cmbPareti_EC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPareti_EC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPareti_EC.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPareti_EC, "cmbPareti_EC")
        Me.cmbPareti_EC.ForeColor = System.Drawing.Color.Black
        Me.cmbPareti_EC.FormattingEnabled = True
        Me.cmbPareti_EC.Name = "cmbPareti_EC"
        Me.cmbPareti_EC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPareti_EC, resources.GetString("cmbPareti_EC.ToolTip"))
        '
        'NumericUpDown_Pareti_EC
        '
        resources.ApplyResources(Me.NumericUpDown_Pareti_EC, "NumericUpDown_Pareti_EC")
        Me.NumericUpDown_Pareti_EC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pareti_EC.Name = "NumericUpDown_Pareti_EC"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pareti_EC, resources.GetString("NumericUpDown_Pareti_EC.ToolTip"))
        Me.NumericUpDown_Pareti_EC.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtPareti_U_EC
        '
        resources.ApplyResources(Me.txtPareti_U_EC, "txtPareti_U_EC")
        Me.txtPareti_U_EC.Name = "txtPareti_U_EC"
        Me.ToolTip1.SetToolTip(Me.txtPareti_U_EC, resources.GetString("txtPareti_U_EC.ToolTip"))
        '
        'txtPareti_Y_EC
        '
        resources.ApplyResources(Me.txtPareti_Y_EC, "txtPareti_Y_EC")
        Me.txtPareti_Y_EC.Name = "txtPareti_Y_EC"
        Me.ToolTip1.SetToolTip(Me.txtPareti_Y_EC, resources.GetString("txtPareti_Y_EC.ToolTip"))
        '
        'lblSoffittoEdConf
        '
        resources.ApplyResources(Me.lblSoffittoEdConf, "lblSoffittoEdConf")
        Me.lblSoffittoEdConf.Name = "lblSoffittoEdConf"
        '
        'lblPavimentoEdConf
        '
        resources.ApplyResources(Me.lblPavimentoEdConf, "lblPavimentoEdConf")
        Me.lblPavimentoEdConf.Name = "lblPavimentoEdConf"
        '
        'cmbSoffitto_Tipo_interno
        '
        Me.cmbSoffitto_Tipo_interno.DisplayMember = "Text"
        Me.cmbSoffitto_Tipo_interno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_Tipo_interno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_Tipo_interno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbSoffitto_Tipo_interno, "cmbSoffitto_Tipo_interno")
        Me.cmbSoffitto_Tipo_interno.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_Tipo_interno.FormattingEnabled = True
        Me.cmbSoffitto_Tipo_interno.Name = "cmbSoffitto_Tipo_interno"
        Me.cmbSoffitto_Tipo_interno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbPavimento_Tipo_interno
        '
        Me.cmbPavimento_Tipo_interno.DisplayMember = "Text"
        Me.cmbPavimento_Tipo_interno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_Tipo_interno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_Tipo_interno.DropDownWidth = 300
        resources.ApplyResources(Me.cmbPavimento_Tipo_interno, "cmbPavimento_Tipo_interno")
        Me.cmbPavimento_Tipo_interno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_Tipo_interno.FormattingEnabled = True
        Me.cmbPavimento_Tipo_interno.Name = "cmbPavimento_Tipo_interno"
        Me.cmbPavimento_Tipo_interno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbSoffitto_interno
        '
        Me.cmbSoffitto_interno.DisplayMember = "Text"
        Me.cmbSoffitto_interno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSoffitto_interno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoffitto_interno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbSoffitto_interno, "cmbSoffitto_interno")
        Me.cmbSoffitto_interno.ForeColor = System.Drawing.Color.Black
        Me.cmbSoffitto_interno.FormattingEnabled = True
        Me.cmbSoffitto_interno.Name = "cmbSoffitto_interno"
        Me.cmbSoffitto_interno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbSoffitto_interno, resources.GetString("cmbSoffitto_interno.ToolTip"))
        '
        'cmbPavimento_interno
        '
        Me.cmbPavimento_interno.DisplayMember = "Text"
        Me.cmbPavimento_interno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimento_interno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimento_interno.DropDownWidth = 350
        resources.ApplyResources(Me.cmbPavimento_interno, "cmbPavimento_interno")
        Me.cmbPavimento_interno.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimento_interno.FormattingEnabled = True
        Me.cmbPavimento_interno.Name = "cmbPavimento_interno"
        Me.cmbPavimento_interno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.cmbPavimento_interno, resources.GetString("cmbPavimento_interno.ToolTip"))
        '
        'NumericUpDown_Soffitto_interno
        '
        resources.ApplyResources(Me.NumericUpDown_Soffitto_interno, "NumericUpDown_Soffitto_interno")
        Me.NumericUpDown_Soffitto_interno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Soffitto_interno.Name = "NumericUpDown_Soffitto_interno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Soffitto_interno, resources.GetString("NumericUpDown_Soffitto_interno.ToolTip"))
        Me.NumericUpDown_Soffitto_interno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'NumericUpDown_Pavimento_interno
        '
        resources.ApplyResources(Me.NumericUpDown_Pavimento_interno, "NumericUpDown_Pavimento_interno")
        Me.NumericUpDown_Pavimento_interno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown_Pavimento_interno.Name = "NumericUpDown_Pavimento_interno"
        Me.ToolTip1.SetToolTip(Me.NumericUpDown_Pavimento_interno, resources.GetString("NumericUpDown_Pavimento_interno.ToolTip"))
        Me.NumericUpDown_Pavimento_interno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtSoffitto_U_interno
        '
        resources.ApplyResources(Me.txtSoffitto_U_interno, "txtSoffitto_U_interno")
        Me.txtSoffitto_U_interno.Name = "txtSoffitto_U_interno"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_U_interno, resources.GetString("txtSoffitto_U_interno.ToolTip"))
        '
        'txtPavimento_U_interno
        '
        resources.ApplyResources(Me.txtPavimento_U_interno, "txtPavimento_U_interno")
        Me.txtPavimento_U_interno.Name = "txtPavimento_U_interno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_U_interno, resources.GetString("txtPavimento_U_interno.ToolTip"))
        '
        'txtSoffitto_Y_interno
        '
        resources.ApplyResources(Me.txtSoffitto_Y_interno, "txtSoffitto_Y_interno")
        Me.txtSoffitto_Y_interno.Name = "txtSoffitto_Y_interno"
        Me.ToolTip1.SetToolTip(Me.txtSoffitto_Y_interno, resources.GetString("txtSoffitto_Y_interno.ToolTip"))
        '
        'txtPavimento_Y_interno
        '
        resources.ApplyResources(Me.txtPavimento_Y_interno, "txtPavimento_Y_interno")
        Me.txtPavimento_Y_interno.Name = "txtPavimento_Y_interno"
        Me.ToolTip1.SetToolTip(Me.txtPavimento_Y_interno, resources.GetString("txtPavimento_Y_interno.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.TableLayoutPanel1.SetRowSpan(Me.Panel1, 4)
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'ctrRelazione_Wizard_Strutture
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrRelazione_Wizard_Strutture"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.NumericUpDown_Pareti_Esterno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown_Pareti_Vano1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Soffitto_Esterno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Soffitto_SottoTetto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pavimento_Esterno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pavimento_Terreno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pavimento_Cantina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pavimento_Garage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pareti_Vano2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Porta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pareti_EC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Soffitto_interno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Pavimento_interno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
