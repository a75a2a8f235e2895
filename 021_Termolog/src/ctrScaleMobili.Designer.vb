<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrScaleMobili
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrScaleMobili))
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelListView = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkTNumPass = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxCodicecat = New System.Windows.Forms.TextBox()
        Me.TextBoxAnno = New RensaTra.Controlli.LogicalTextBox()
        Me.TextBoxPotenza = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.cmbDestinazioneUso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNumScale = New System.Windows.Forms.NumericUpDown()
        Me.chkVelocita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipoScala = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtTVelNom = New RensaTra.Controlli.LogicalTextBox()
        Me.txtL = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTBassaV = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTAvvAuto = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTattesa = New RensaTra.Controlli.LogicalTextBox()
        Me.txtAlfa = New RensaTra.Controlli.LogicalTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtH = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtTNumPass = New RensaTra.Controlli.LogicalTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFabbAcc = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtWcsc = New RensaTra.Controlli.LogicalTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelUI.SuspendLayout()
        Me.PanelListView.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtNumScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelUI
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelUI, 2)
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
        Me.PanelListView.Controls.Add(Me.LinkLabel2)
        Me.PanelListView.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelListView, "PanelListView")
        Me.PanelListView.Name = "PanelListView"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.chkTNumPass, 3, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxCodicecat, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxAnno, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxPotenza, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label33, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelUI, 2, 24)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 24)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 0, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDestinazioneUso, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNumScale, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chkVelocita, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoScala, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTVelNom, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtL, 2, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTBassaV, 2, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTAvvAuto, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTattesa, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAlfa, 2, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 1, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.txtH, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbFunzionamento, 2, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTNumPass, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 1, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFabbAcc, 2, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 0, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.txtWcsc, 2, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 3, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 1, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 1, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label30, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label34, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label35, 3, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'chkTNumPass
        '
        resources.ApplyResources(Me.chkTNumPass, "chkTNumPass")
        '
        '
        '
        Me.chkTNumPass.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTNumPass.Name = "chkTNumPass"
        Me.chkTNumPass.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TextBoxCodicecat
        '
        resources.ApplyResources(Me.TextBoxCodicecat, "TextBoxCodicecat")
        Me.TextBoxCodicecat.Name = "TextBoxCodicecat"
        '
        'TextBoxAnno
        '
        resources.ApplyResources(Me.TextBoxAnno, "TextBoxAnno")
        Me.TextBoxAnno.Name = "TextBoxAnno"
        Me.TextBoxAnno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.TextBoxAnno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.TextBoxAnno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.TextBoxAnno.ValoreMaxValidazione = 0R
        Me.TextBoxAnno.ValoreMinValidazione = 0R
        '
        'TextBoxPotenza
        '
        resources.ApplyResources(Me.TextBoxPotenza, "TextBoxPotenza")
        Me.TextBoxPotenza.Name = "TextBoxPotenza"
        Me.TextBoxPotenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.TextBoxPotenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.TextBoxPotenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.TextBoxPotenza.ValoreMaxValidazione = 0R
        Me.TextBoxPotenza.ValoreMinValidazione = 0R
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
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
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtNome, 2)
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'txtMarca
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMarca, 2)
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        '
        'txtModello
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtModello, 2)
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'cmbDestinazioneUso
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbDestinazioneUso, 2)
        Me.cmbDestinazioneUso.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbDestinazioneUso, "cmbDestinazioneUso")
        Me.cmbDestinazioneUso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDestinazioneUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinazioneUso.DropDownWidth = 600
        Me.cmbDestinazioneUso.ForeColor = System.Drawing.Color.Black
        Me.cmbDestinazioneUso.FormattingEnabled = True
        Me.cmbDestinazioneUso.Name = "cmbDestinazioneUso"
        Me.cmbDestinazioneUso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNumScale
        '
        resources.ApplyResources(Me.txtNumScale, "txtNumScale")
        Me.txtNumScale.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtNumScale.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumScale.Name = "txtNumScale"
        Me.txtNumScale.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkVelocita
        '
        resources.ApplyResources(Me.chkVelocita, "chkVelocita")
        '
        '
        '
        Me.chkVelocita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkVelocita, 2)
        Me.chkVelocita.Name = "chkVelocita"
        Me.chkVelocita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoScala
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoScala, 2)
        Me.cmbTipoScala.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoScala, "cmbTipoScala")
        Me.cmbTipoScala.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoScala.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoScala.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoScala.FormattingEnabled = True
        Me.cmbTipoScala.Name = "cmbTipoScala"
        Me.cmbTipoScala.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtTVelNom
        '
        resources.ApplyResources(Me.txtTVelNom, "txtTVelNom")
        Me.txtTVelNom.Name = "txtTVelNom"
        Me.txtTVelNom.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtTVelNom.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtTVelNom.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTVelNom.ValoreMaxValidazione = 0R
        Me.txtTVelNom.ValoreMinValidazione = 0R
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        Me.txtL.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtL.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtL.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtL.ValoreMaxValidazione = 0R
        Me.txtL.ValoreMinValidazione = 0R
        '
        'txtTBassaV
        '
        resources.ApplyResources(Me.txtTBassaV, "txtTBassaV")
        Me.txtTBassaV.Name = "txtTBassaV"
        Me.txtTBassaV.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtTBassaV.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtTBassaV.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTBassaV.ValoreMaxValidazione = 0R
        Me.txtTBassaV.ValoreMinValidazione = 0R
        '
        'txtTAvvAuto
        '
        resources.ApplyResources(Me.txtTAvvAuto, "txtTAvvAuto")
        Me.txtTAvvAuto.Name = "txtTAvvAuto"
        Me.txtTAvvAuto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtTAvvAuto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtTAvvAuto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTAvvAuto.ValoreMaxValidazione = 0R
        Me.txtTAvvAuto.ValoreMinValidazione = 0R
        '
        'txtTattesa
        '
        resources.ApplyResources(Me.txtTattesa, "txtTattesa")
        Me.txtTattesa.Name = "txtTattesa"
        Me.txtTattesa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtTattesa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtTattesa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTattesa.ValoreMaxValidazione = 0R
        Me.txtTattesa.ValoreMinValidazione = 0R
        '
        'txtAlfa
        '
        resources.ApplyResources(Me.txtAlfa, "txtAlfa")
        Me.txtAlfa.Name = "txtAlfa"
        Me.txtAlfa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtAlfa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtAlfa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAlfa.ValoreMaxValidazione = 0R
        Me.txtAlfa.ValoreMinValidazione = 0R
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        Me.txtH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtH.ValoreMaxValidazione = 0R
        Me.txtH.ValoreMinValidazione = 0R
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'cmbFunzionamento
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbFunzionamento, 2)
        Me.cmbFunzionamento.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbFunzionamento, "cmbFunzionamento")
        Me.cmbFunzionamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamento.DropDownWidth = 600
        Me.cmbFunzionamento.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamento.FormattingEnabled = True
        Me.cmbFunzionamento.Name = "cmbFunzionamento"
        Me.cmbFunzionamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtTNumPass
        '
        resources.ApplyResources(Me.txtTNumPass, "txtTNumPass")
        Me.txtTNumPass.Name = "txtTNumPass"
        Me.txtTNumPass.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtTNumPass.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtTNumPass.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTNumPass.ValoreMaxValidazione = 0R
        Me.txtTNumPass.ValoreMinValidazione = 0R
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtFabbAcc
        '
        resources.ApplyResources(Me.txtFabbAcc, "txtFabbAcc")
        Me.txtFabbAcc.Name = "txtFabbAcc"
        Me.txtFabbAcc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtFabbAcc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtFabbAcc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFabbAcc.ValoreMaxValidazione = 0R
        Me.txtFabbAcc.ValoreMinValidazione = 0R
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtWcsc
        '
        resources.ApplyResources(Me.txtWcsc, "txtWcsc")
        Me.txtWcsc.Name = "txtWcsc"
        Me.txtWcsc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtWcsc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtWcsc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWcsc.ValoreMaxValidazione = 0R
        Me.txtWcsc.ValoreMinValidazione = 0R
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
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
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'ctrScaleMobili
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrScaleMobili"
        Me.PanelUI.ResumeLayout(False)
        Me.PanelListView.ResumeLayout(False)
        Me.PanelListView.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtNumScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelUI As Panel
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents PanelListView As Panel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents txtMarca As TextBox
    Friend WithEvents txtModello As TextBox
    Friend WithEvents cmbDestinazioneUso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtNumScale As NumericUpDown
    Friend WithEvents chkVelocita As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoScala As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtTVelNom As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbFunzionamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtAlfa As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtL As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTBassaV As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTAvvAuto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTattesa As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtTNumPass As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtFabbAcc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txtWcsc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents TextBoxCodicecat As TextBox
    Friend WithEvents TextBoxAnno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents TextBoxPotenza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents chkTNumPass As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
