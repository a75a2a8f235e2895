<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMontacarico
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMontacarico))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxCodice = New System.Windows.Forms.TextBox()
        Me.TextBoxAnno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBoxCombustibili = New System.Windows.Forms.PictureBox()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelListView = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.txtNumMontacarichi = New System.Windows.Forms.NumericUpDown()
        Me.chkManovraCollettiva = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipoMontacarico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkArgano = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkMassaBilanciamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkInverter = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNumCorse = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbNumFermate = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPortataImpianto = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSpegnimentoIll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxPotenza = New RensaTra.Controlli.LogicalTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tipEnergia = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtInverter = New RensaTra.Controlli.LogicalTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tipCorsamax = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtCorsaMax = New RensaTra.Controlli.LogicalTextBox()
        Me.txtDestUso = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbDestinazioneUso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUI.SuspendLayout()
        Me.PanelListView.SuspendLayout()
        CType(Me.txtNumMontacarichi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.tipEnergia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.tipCorsamax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxCodice, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxAnno, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBoxCombustibili, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelUI, 2, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 0, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumMontacarichi, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chkManovraCollettiva, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoMontacarico, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.chkArgano, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMassaBilanciamento, 2, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.chkInverter, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumCorse, 2, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbNumFermate, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPortataImpianto, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipologia, 2, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbFunzionamento, 2, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSpegnimentoIll, 2, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxPotenza, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 1, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 2, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDestUso, 2, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TextBoxCodice
        '
        resources.ApplyResources(Me.TextBoxCodice, "TextBoxCodice")
        Me.TextBoxCodice.Name = "TextBoxCodice"
        '
        'TextBoxAnno
        '
        resources.ApplyResources(Me.TextBoxAnno, "TextBoxAnno")
        Me.TextBoxAnno.Name = "TextBoxAnno"
        Me.TextBoxAnno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.TextBoxAnno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.TextBoxAnno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.TextBoxAnno.ValoreMaxValidazione = 0.0R
        Me.TextBoxAnno.ValoreMinValidazione = 0.0R
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'PictureBoxCombustibili
        '
        resources.ApplyResources(Me.PictureBoxCombustibili, "PictureBoxCombustibili")
        Me.PictureBoxCombustibili.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCombustibili.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.PictureBoxCombustibili.Name = "PictureBoxCombustibili"
        Me.PictureBoxCombustibili.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBoxCombustibili, resources.GetString("PictureBoxCombustibili.ToolTip"))
        '
        'PanelUI
        '
        Me.PanelUI.Controls.Add(Me.ListView1)
        Me.PanelUI.Controls.Add(Me.PanelListView)
        resources.ApplyResources(Me.PanelUI, "PanelUI")
        Me.PanelUI.Name = "PanelUI"
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'PanelListView
        '
        Me.PanelListView.Controls.Add(Me.LinkLabel1)
        Me.PanelListView.Controls.Add(Me.LinkLabel2)
        resources.ApplyResources(Me.PanelListView, "PanelListView")
        Me.PanelListView.Name = "PanelListView"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'txtNumMontacarichi
        '
        resources.ApplyResources(Me.txtNumMontacarichi, "txtNumMontacarichi")
        Me.txtNumMontacarichi.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtNumMontacarichi.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumMontacarichi.Name = "txtNumMontacarichi"
        Me.txtNumMontacarichi.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkManovraCollettiva
        '
        resources.ApplyResources(Me.chkManovraCollettiva, "chkManovraCollettiva")
        '
        '
        '
        Me.chkManovraCollettiva.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkManovraCollettiva.Name = "chkManovraCollettiva"
        Me.chkManovraCollettiva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoMontacarico
        '
        Me.cmbTipoMontacarico.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoMontacarico, "cmbTipoMontacarico")
        Me.cmbTipoMontacarico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoMontacarico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMontacarico.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoMontacarico.FormattingEnabled = True
        Me.cmbTipoMontacarico.Name = "cmbTipoMontacarico"
        Me.cmbTipoMontacarico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkArgano
        '
        resources.ApplyResources(Me.chkArgano, "chkArgano")
        '
        '
        '
        Me.chkArgano.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkArgano.Name = "chkArgano"
        Me.chkArgano.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkMassaBilanciamento
        '
        resources.ApplyResources(Me.chkMassaBilanciamento, "chkMassaBilanciamento")
        '
        '
        '
        Me.chkMassaBilanciamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkMassaBilanciamento.Name = "chkMassaBilanciamento"
        Me.chkMassaBilanciamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkInverter
        '
        resources.ApplyResources(Me.chkInverter, "chkInverter")
        '
        '
        '
        Me.chkInverter.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkInverter.Name = "chkInverter"
        Me.chkInverter.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNumCorse
        '
        resources.ApplyResources(Me.txtNumCorse, "txtNumCorse")
        Me.txtNumCorse.Name = "txtNumCorse"
        Me.txtNumCorse.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNumCorse.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtNumCorse.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtNumCorse.ValoreMaxValidazione = 0.0R
        Me.txtNumCorse.ValoreMinValidazione = 0.0R
        '
        'cmbNumFermate
        '
        resources.ApplyResources(Me.cmbNumFermate, "cmbNumFermate")
        Me.cmbNumFermate.DisplayMember = "Text"
        Me.cmbNumFermate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNumFermate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumFermate.ForeColor = System.Drawing.Color.Black
        Me.cmbNumFermate.FormattingEnabled = True
        Me.cmbNumFermate.Name = "cmbNumFermate"
        Me.cmbNumFermate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPortataImpianto
        '
        resources.ApplyResources(Me.txtPortataImpianto, "txtPortataImpianto")
        Me.txtPortataImpianto.Name = "txtPortataImpianto"
        Me.txtPortataImpianto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPortataImpianto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtPortataImpianto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPortataImpianto.ValoreMaxValidazione = 0.0R
        Me.txtPortataImpianto.ValoreMinValidazione = 0.0R
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbFunzionamento
        '
        Me.cmbFunzionamento.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbFunzionamento, "cmbFunzionamento")
        Me.cmbFunzionamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamento.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamento.FormattingEnabled = True
        Me.cmbFunzionamento.Name = "cmbFunzionamento"
        Me.cmbFunzionamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkSpegnimentoIll
        '
        resources.ApplyResources(Me.chkSpegnimentoIll, "chkSpegnimentoIll")
        '
        '
        '
        Me.chkSpegnimentoIll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkSpegnimentoIll.Name = "chkSpegnimentoIll"
        Me.chkSpegnimentoIll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TextBoxPotenza
        '
        resources.ApplyResources(Me.TextBoxPotenza, "TextBoxPotenza")
        Me.TextBoxPotenza.Name = "TextBoxPotenza"
        Me.TextBoxPotenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.TextBoxPotenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.TextBoxPotenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.TextBoxPotenza.ValoreMaxValidazione = 0.0R
        Me.TextBoxPotenza.ValoreMinValidazione = 0.0R
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.tipEnergia)
        Me.Panel1.Controls.Add(Me.txtInverter)
        Me.Panel1.Name = "Panel1"
        '
        'tipEnergia
        '
        Me.tipEnergia.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipEnergia, "tipEnergia")
        Me.tipEnergia.Name = "tipEnergia"
        Me.tipEnergia.TabStop = False
        '
        'txtInverter
        '
        resources.ApplyResources(Me.txtInverter, "txtInverter")
        Me.txtInverter.Name = "txtInverter"
        Me.txtInverter.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtInverter.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtInverter.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtInverter.ValoreMaxValidazione = 0.0R
        Me.txtInverter.ValoreMinValidazione = 0.0R
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.tipCorsamax)
        Me.Panel2.Controls.Add(Me.txtCorsaMax)
        Me.Panel2.Name = "Panel2"
        '
        'tipCorsamax
        '
        Me.tipCorsamax.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCorsamax, "tipCorsamax")
        Me.tipCorsamax.Name = "tipCorsamax"
        Me.tipCorsamax.TabStop = False
        '
        'txtCorsaMax
        '
        resources.ApplyResources(Me.txtCorsaMax, "txtCorsaMax")
        Me.txtCorsaMax.Name = "txtCorsaMax"
        Me.txtCorsaMax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCorsaMax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtCorsaMax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCorsaMax.ValoreMaxValidazione = 0.0R
        Me.txtCorsaMax.ValoreMinValidazione = 0.0R
        '
        'txtDestUso
        '
        '
        '
        '
        Me.txtDestUso.Border.Class = "TextBoxBorder"
        Me.txtDestUso.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.txtDestUso.ButtonCustom.Image = My.Resources.Resources.modifica_16
        Me.txtDestUso.ButtonCustom.Visible = True
        resources.ApplyResources(Me.txtDestUso, "txtDestUso")
        Me.txtDestUso.Name = "txtDestUso"
        Me.txtDestUso.PreventEnterBeep = True
        Me.txtDestUso.ReadOnly = True
        '
        'cmbDestinazioneUso
        '
        Me.cmbDestinazioneUso.DisplayMember = "Text"
        Me.cmbDestinazioneUso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDestinazioneUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinazioneUso.DropDownWidth = 600
        Me.cmbDestinazioneUso.ForeColor = System.Drawing.Color.Black
        Me.cmbDestinazioneUso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDestinazioneUso, "cmbDestinazioneUso")
        Me.cmbDestinazioneUso.Name = "cmbDestinazioneUso"
        Me.cmbDestinazioneUso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ctrMontacarico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbDestinazioneUso)
        Me.Name = "ctrMontacarico"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUI.ResumeLayout(False)
        Me.PanelListView.ResumeLayout(False)
        Me.PanelListView.PerformLayout()
        CType(Me.txtNumMontacarichi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tipEnergia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.tipCorsamax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtMarca As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents txtModello As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbDestinazioneUso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtNumMontacarichi As NumericUpDown
    Friend WithEvents chkManovraCollettiva As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbTipoMontacarico As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkArgano As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkMassaBilanciamento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkInverter As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtNumCorse As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtCorsaMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtPortataImpianto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbNumFermate As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFunzionamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSpegnimentoIll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents Label20 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents PanelUI As Panel
    Friend WithEvents PanelListView As Panel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PictureBoxCombustibili As PictureBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents TextBoxCodice As TextBox
    Friend WithEvents TextBoxAnno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents TextBoxPotenza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtInverter As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents tipEnergia As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipCorsamax As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtDestUso As DevComponents.DotNetBar.Controls.TextBoxX
End Class
