Partial Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrAbacoPonti_Lombardia))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.cmbStratoIsolante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel_BAL = New System.Windows.Forms.Panel()
        Me.Panel_BAL_1 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txt_balcone_liso_balcone = New RensaTra.Controlli.LogicalTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txt_balcone_lambda_iso_balcone = New RensaTra.Controlli.LogicalTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txt_balcone_lambda_trave = New RensaTra.Controlli.LogicalTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Panel_PIN = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txt_PareteInterna_Lpin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel_COM = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txt_alfa = New RensaTra.Controlli.LogicalTextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel_COP = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Panel_COP_1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_TRAVE_Liso_Tr = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_TRAVE_Lambda_iso_trave = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt_TRAVE_Ltr = New RensaTra.Controlli.LogicalTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txt_TRAVE_lambda_trave = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel_PIL = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel_PIL_1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_PIL_Liso_pil = New RensaTra.Controlli.LogicalTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txt_PIL_lambda_iso_pil = New RensaTra.Controlli.LogicalTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_PIL_Spil = New RensaTra.Controlli.LogicalTextBox()
        Me.txt_PIL_LambdaPil = New RensaTra.Controlli.LogicalTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbStru1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.btnArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModificaStruttura = New DevComponents.DotNetBar.ButtonItem()
        Me.gridRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_SER = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSER_LTel = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSER_LambdaTel = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabelRisultati = New System.Windows.Forms.LinkLabel()
        Me.PanelNoScrollOnFocus1 = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Panel_BAL.SuspendLayout()
        Me.Panel_BAL_1.SuspendLayout()
        Me.Panel_PIN.SuspendLayout()
        Me.Panel_COM.SuspendLayout()
        Me.Panel_COP.SuspendLayout()
        Me.Panel_COP_1.SuspendLayout()
        Me.Panel_PIL.SuspendLayout()
        Me.Panel_PIL_1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_SER.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelNoScrollOnFocus1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbStratoIsolante
        '
        resources.ApplyResources(Me.cmbStratoIsolante, "cmbStratoIsolante")
        Me.cmbStratoIsolante.DisplayMember = "Text"
        Me.cmbStratoIsolante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStratoIsolante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStratoIsolante.ForeColor = System.Drawing.Color.Black
        Me.cmbStratoIsolante.FormattingEnabled = True
        Me.cmbStratoIsolante.Name = "cmbStratoIsolante"
        Me.cmbStratoIsolante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbStratoIsolante, resources.GetString("cmbStratoIsolante.ToolTip"))
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Panel_BAL
        '
        resources.ApplyResources(Me.Panel_BAL, "Panel_BAL")
        Me.Panel_BAL.Controls.Add(Me.Panel_BAL_1)
        Me.Panel_BAL.Controls.Add(Me.LinkLabel3)
        Me.Panel_BAL.Controls.Add(Me.Label34)
        Me.Panel_BAL.Controls.Add(Me.Label35)
        Me.Panel_BAL.Controls.Add(Me.txt_balcone_lambda_trave)
        Me.Panel_BAL.Controls.Add(Me.Label36)
        Me.Panel_BAL.Name = "Panel_BAL"
        '
        'Panel_BAL_1
        '
        Me.Panel_BAL_1.Controls.Add(Me.Label32)
        Me.Panel_BAL_1.Controls.Add(Me.Label33)
        Me.Panel_BAL_1.Controls.Add(Me.txt_balcone_liso_balcone)
        Me.Panel_BAL_1.Controls.Add(Me.Label37)
        Me.Panel_BAL_1.Controls.Add(Me.txt_balcone_lambda_iso_balcone)
        Me.Panel_BAL_1.Controls.Add(Me.Label38)
        Me.Panel_BAL_1.Controls.Add(Me.Label39)
        resources.ApplyResources(Me.Panel_BAL_1, "Panel_BAL_1")
        Me.Panel_BAL_1.Name = "Panel_BAL_1"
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
        'txt_balcone_liso_balcone
        '
        resources.ApplyResources(Me.txt_balcone_liso_balcone, "txt_balcone_liso_balcone")
        Me.txt_balcone_liso_balcone.Name = "txt_balcone_liso_balcone"
        Me.txt_balcone_liso_balcone.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_balcone_liso_balcone.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_balcone_liso_balcone.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_balcone_liso_balcone.ValoreMaxValidazione = 0R
        Me.txt_balcone_liso_balcone.ValoreMinValidazione = 0R
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'txt_balcone_lambda_iso_balcone
        '
        resources.ApplyResources(Me.txt_balcone_lambda_iso_balcone, "txt_balcone_lambda_iso_balcone")
        Me.txt_balcone_lambda_iso_balcone.Name = "txt_balcone_lambda_iso_balcone"
        Me.txt_balcone_lambda_iso_balcone.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_balcone_lambda_iso_balcone.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_balcone_lambda_iso_balcone.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_balcone_lambda_iso_balcone.ValoreMaxValidazione = 0R
        Me.txt_balcone_lambda_iso_balcone.ValoreMinValidazione = 0R
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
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
        'txt_balcone_lambda_trave
        '
        resources.ApplyResources(Me.txt_balcone_lambda_trave, "txt_balcone_lambda_trave")
        Me.txt_balcone_lambda_trave.Name = "txt_balcone_lambda_trave"
        Me.txt_balcone_lambda_trave.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_balcone_lambda_trave.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_balcone_lambda_trave.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_balcone_lambda_trave.ValoreMaxValidazione = 0R
        Me.txt_balcone_lambda_trave.ValoreMinValidazione = 0R
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Panel_PIN
        '
        resources.ApplyResources(Me.Panel_PIN, "Panel_PIN")
        Me.Panel_PIN.Controls.Add(Me.Label30)
        Me.Panel_PIN.Controls.Add(Me.txt_PareteInterna_Lpin)
        Me.Panel_PIN.Controls.Add(Me.Label31)
        Me.Panel_PIN.Name = "Panel_PIN"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txt_PareteInterna_Lpin
        '
        resources.ApplyResources(Me.txt_PareteInterna_Lpin, "txt_PareteInterna_Lpin")
        Me.txt_PareteInterna_Lpin.Name = "txt_PareteInterna_Lpin"
        Me.txt_PareteInterna_Lpin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_PareteInterna_Lpin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_PareteInterna_Lpin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_PareteInterna_Lpin.ValoreMaxValidazione = 0R
        Me.txt_PareteInterna_Lpin.ValoreMinValidazione = 0R
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Panel_COM
        '
        resources.ApplyResources(Me.Panel_COM, "Panel_COM")
        Me.Panel_COM.Controls.Add(Me.Label40)
        Me.Panel_COM.Controls.Add(Me.txt_alfa)
        Me.Panel_COM.Controls.Add(Me.Label41)
        Me.Panel_COM.Name = "Panel_COM"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'txt_alfa
        '
        resources.ApplyResources(Me.txt_alfa, "txt_alfa")
        Me.txt_alfa.Name = "txt_alfa"
        Me.txt_alfa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_alfa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_alfa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_alfa.ValoreMaxValidazione = 0R
        Me.txt_alfa.ValoreMinValidazione = 0R
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Panel_COP
        '
        resources.ApplyResources(Me.Panel_COP, "Panel_COP")
        Me.Panel_COP.Controls.Add(Me.LinkLabel2)
        Me.Panel_COP.Controls.Add(Me.Panel_COP_1)
        Me.Panel_COP.Controls.Add(Me.Label25)
        Me.Panel_COP.Controls.Add(Me.Label26)
        Me.Panel_COP.Controls.Add(Me.txt_TRAVE_Ltr)
        Me.Panel_COP.Controls.Add(Me.Label27)
        Me.Panel_COP.Controls.Add(Me.txt_TRAVE_lambda_trave)
        Me.Panel_COP.Controls.Add(Me.Label28)
        Me.Panel_COP.Controls.Add(Me.Label29)
        Me.Panel_COP.Name = "Panel_COP"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'Panel_COP_1
        '
        Me.Panel_COP_1.Controls.Add(Me.Label2)
        Me.Panel_COP_1.Controls.Add(Me.Label3)
        Me.Panel_COP_1.Controls.Add(Me.txt_TRAVE_Liso_Tr)
        Me.Panel_COP_1.Controls.Add(Me.Label4)
        Me.Panel_COP_1.Controls.Add(Me.txt_TRAVE_Lambda_iso_trave)
        Me.Panel_COP_1.Controls.Add(Me.Label5)
        Me.Panel_COP_1.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel_COP_1, "Panel_COP_1")
        Me.Panel_COP_1.Name = "Panel_COP_1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txt_TRAVE_Liso_Tr
        '
        resources.ApplyResources(Me.txt_TRAVE_Liso_Tr, "txt_TRAVE_Liso_Tr")
        Me.txt_TRAVE_Liso_Tr.Name = "txt_TRAVE_Liso_Tr"
        Me.txt_TRAVE_Liso_Tr.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_TRAVE_Liso_Tr.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_TRAVE_Liso_Tr.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_TRAVE_Liso_Tr.ValoreMaxValidazione = 0R
        Me.txt_TRAVE_Liso_Tr.ValoreMinValidazione = 0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txt_TRAVE_Lambda_iso_trave
        '
        resources.ApplyResources(Me.txt_TRAVE_Lambda_iso_trave, "txt_TRAVE_Lambda_iso_trave")
        Me.txt_TRAVE_Lambda_iso_trave.Name = "txt_TRAVE_Lambda_iso_trave"
        Me.txt_TRAVE_Lambda_iso_trave.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_TRAVE_Lambda_iso_trave.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_TRAVE_Lambda_iso_trave.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_TRAVE_Lambda_iso_trave.ValoreMaxValidazione = 0R
        Me.txt_TRAVE_Lambda_iso_trave.ValoreMinValidazione = 0R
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
        'txt_TRAVE_Ltr
        '
        resources.ApplyResources(Me.txt_TRAVE_Ltr, "txt_TRAVE_Ltr")
        Me.txt_TRAVE_Ltr.Name = "txt_TRAVE_Ltr"
        Me.txt_TRAVE_Ltr.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_TRAVE_Ltr.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_TRAVE_Ltr.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_TRAVE_Ltr.ValoreMaxValidazione = 0R
        Me.txt_TRAVE_Ltr.ValoreMinValidazione = 0R
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txt_TRAVE_lambda_trave
        '
        resources.ApplyResources(Me.txt_TRAVE_lambda_trave, "txt_TRAVE_lambda_trave")
        Me.txt_TRAVE_lambda_trave.Name = "txt_TRAVE_lambda_trave"
        Me.txt_TRAVE_lambda_trave.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_TRAVE_lambda_trave.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_TRAVE_lambda_trave.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_TRAVE_lambda_trave.ValoreMaxValidazione = 0R
        Me.txt_TRAVE_lambda_trave.ValoreMinValidazione = 0R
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
        'Panel_PIL
        '
        resources.ApplyResources(Me.Panel_PIL, "Panel_PIL")
        Me.Panel_PIL.Controls.Add(Me.LinkLabel1)
        Me.Panel_PIL.Controls.Add(Me.Panel_PIL_1)
        Me.Panel_PIL.Controls.Add(Me.Label15)
        Me.Panel_PIL.Controls.Add(Me.Label16)
        Me.Panel_PIL.Controls.Add(Me.Label17)
        Me.Panel_PIL.Controls.Add(Me.txt_PIL_Spil)
        Me.Panel_PIL.Controls.Add(Me.txt_PIL_LambdaPil)
        Me.Panel_PIL.Controls.Add(Me.Label19)
        Me.Panel_PIL.Controls.Add(Me.Label18)
        Me.Panel_PIL.Name = "Panel_PIL"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Panel_PIL_1
        '
        Me.Panel_PIL_1.Controls.Add(Me.Label24)
        Me.Panel_PIL_1.Controls.Add(Me.Label23)
        Me.Panel_PIL_1.Controls.Add(Me.txt_PIL_Liso_pil)
        Me.Panel_PIL_1.Controls.Add(Me.Label22)
        Me.Panel_PIL_1.Controls.Add(Me.txt_PIL_lambda_iso_pil)
        Me.Panel_PIL_1.Controls.Add(Me.Label21)
        Me.Panel_PIL_1.Controls.Add(Me.Label20)
        resources.ApplyResources(Me.Panel_PIL_1, "Panel_PIL_1")
        Me.Panel_PIL_1.Name = "Panel_PIL_1"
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
        'txt_PIL_Liso_pil
        '
        resources.ApplyResources(Me.txt_PIL_Liso_pil, "txt_PIL_Liso_pil")
        Me.txt_PIL_Liso_pil.Name = "txt_PIL_Liso_pil"
        Me.txt_PIL_Liso_pil.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_PIL_Liso_pil.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_PIL_Liso_pil.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_PIL_Liso_pil.ValoreMaxValidazione = 0R
        Me.txt_PIL_Liso_pil.ValoreMinValidazione = 0R
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txt_PIL_lambda_iso_pil
        '
        resources.ApplyResources(Me.txt_PIL_lambda_iso_pil, "txt_PIL_lambda_iso_pil")
        Me.txt_PIL_lambda_iso_pil.Name = "txt_PIL_lambda_iso_pil"
        Me.txt_PIL_lambda_iso_pil.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_PIL_lambda_iso_pil.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_PIL_lambda_iso_pil.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_PIL_lambda_iso_pil.ValoreMaxValidazione = 0R
        Me.txt_PIL_lambda_iso_pil.ValoreMinValidazione = 0R
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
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
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txt_PIL_Spil
        '
        resources.ApplyResources(Me.txt_PIL_Spil, "txt_PIL_Spil")
        Me.txt_PIL_Spil.Name = "txt_PIL_Spil"
        Me.txt_PIL_Spil.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_PIL_Spil.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_PIL_Spil.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_PIL_Spil.ValoreMaxValidazione = 0R
        Me.txt_PIL_Spil.ValoreMinValidazione = 0R
        '
        'txt_PIL_LambdaPil
        '
        resources.ApplyResources(Me.txt_PIL_LambdaPil, "txt_PIL_LambdaPil")
        Me.txt_PIL_LambdaPil.Name = "txt_PIL_LambdaPil"
        Me.txt_PIL_LambdaPil.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txt_PIL_LambdaPil.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txt_PIL_LambdaPil.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_PIL_LambdaPil.ValoreMaxValidazione = 0R
        Me.txt_PIL_LambdaPil.ValoreMinValidazione = 0R
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'cmbStru1
        '
        resources.ApplyResources(Me.cmbStru1, "cmbStru1")
        Me.cmbStru1.DisplayMember = "Text"
        Me.cmbStru1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStru1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStru1.ForeColor = System.Drawing.Color.Black
        Me.cmbStru1.FormattingEnabled = True
        Me.cmbStru1.Name = "cmbStru1"
        Me.cmbStru1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbStru1, resources.GetString("cmbStru1.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.lblWarning)
        Me.PanelMain.Controls.Add(Me.LinkLabel4)
        Me.PanelMain.Controls.Add(Me.LinkLabel6)
        Me.PanelMain.Controls.Add(Me.ItemPanel1)
        Me.PanelMain.Controls.Add(Me.cmbStratoIsolante)
        Me.PanelMain.Controls.Add(Me.Label45)
        Me.PanelMain.Controls.Add(Me.cmbStru1)
        Me.PanelMain.Controls.Add(Me.Label7)
        Me.PanelMain.Name = "PanelMain"
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Name = "lblWarning"
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel4.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'ItemPanel1
        '
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnArchivio, Me.btnModificaStruttura})
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Name = "ItemPanel1"
        '
        'btnArchivio
        '
        Me.btnArchivio.Name = "btnArchivio"
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        '
        'btnModificaStruttura
        '
        Me.btnModificaStruttura.Name = "btnModificaStruttura"
        resources.ApplyResources(Me.btnModificaStruttura, "btnModificaStruttura")
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridRisultati, "gridRisultati")
        '
        'GridCellInfo1
        '
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.75!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        '
        'GridCellInfo2
        '
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 9.75!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        '
        'GridCellInfo3
        '
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 9.75!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridRisultati.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3})
        Me.gridRisultati.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridRisultati.Name = "gridRisultati"
        Me.gridRisultati.RowCount = 13
        Me.gridRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridRisultati.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridRisultati.SmartSizeBox = False
        Me.gridRisultati.UseRightToLeftCompatibleTextBox = True
        Me.gridRisultati.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_SER
        '
        resources.ApplyResources(Me.Panel_SER, "Panel_SER")
        Me.Panel_SER.Controls.Add(Me.Label8)
        Me.Panel_SER.Controls.Add(Me.Label9)
        Me.Panel_SER.Controls.Add(Me.txtSER_LTel)
        Me.Panel_SER.Controls.Add(Me.Label10)
        Me.Panel_SER.Controls.Add(Me.txtSER_LambdaTel)
        Me.Panel_SER.Controls.Add(Me.Label11)
        Me.Panel_SER.Controls.Add(Me.Label12)
        Me.Panel_SER.Name = "Panel_SER"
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
        'txtSER_LTel
        '
        resources.ApplyResources(Me.txtSER_LTel, "txtSER_LTel")
        Me.txtSER_LTel.Name = "txtSER_LTel"
        Me.txtSER_LTel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtSER_LTel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtSER_LTel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtSER_LTel.ValoreMaxValidazione = 0R
        Me.txtSER_LTel.ValoreMinValidazione = 0R
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtSER_LambdaTel
        '
        resources.ApplyResources(Me.txtSER_LambdaTel, "txtSER_LambdaTel")
        Me.txtSER_LambdaTel.Name = "txtSER_LambdaTel"
        Me.txtSER_LambdaTel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtSER_LambdaTel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtSER_LambdaTel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtSER_LambdaTel.ValoreMaxValidazione = 0R
        Me.txtSER_LambdaTel.ValoreMinValidazione = 0R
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
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelRisultati, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_PIL, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_COM, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.gridRisultati, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_BAL, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_SER, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_COP, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_PIN, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LinkLabelRisultati
        '
        resources.ApplyResources(Me.LinkLabelRisultati, "LinkLabelRisultati")
        Me.LinkLabelRisultati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelRisultati.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelRisultati.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelRisultati.Name = "LinkLabelRisultati"
        Me.LinkLabelRisultati.TabStop = True
        '
        'PanelNoScrollOnFocus1
        '
        resources.ApplyResources(Me.PanelNoScrollOnFocus1, "PanelNoScrollOnFocus1")
        Me.PanelNoScrollOnFocus1.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelNoScrollOnFocus1.Name = "PanelNoScrollOnFocus1"
        '
        'ctrAbacoPonti_Lombardia
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelNoScrollOnFocus1)
        Me.Name = "ctrAbacoPonti_Lombardia"
        Me.Panel_BAL.ResumeLayout(False)
        Me.Panel_BAL.PerformLayout()
        Me.Panel_BAL_1.ResumeLayout(False)
        Me.Panel_BAL_1.PerformLayout()
        Me.Panel_PIN.ResumeLayout(False)
        Me.Panel_PIN.PerformLayout()
        Me.Panel_COM.ResumeLayout(False)
        Me.Panel_COM.PerformLayout()
        Me.Panel_COP.ResumeLayout(False)
        Me.Panel_COP.PerformLayout()
        Me.Panel_COP_1.ResumeLayout(False)
        Me.Panel_COP_1.PerformLayout()
        Me.Panel_PIL.ResumeLayout(False)
        Me.Panel_PIL.PerformLayout()
        Me.Panel_PIL_1.ResumeLayout(False)
        Me.Panel_PIL_1.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_SER.ResumeLayout(False)
        Me.Panel_SER.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelNoScrollOnFocus1.ResumeLayout(False)
        Me.PanelNoScrollOnFocus1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
