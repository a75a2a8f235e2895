Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrPannello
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPannello))
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmbPasso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chkInfittisciArea = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.numMaggiorazionePannello = New System.Windows.Forms.NumericUpDown()
        Me.numPercCaricoPannello = New System.Windows.Forms.NumericUpDown()
        Me.cmbLocaliPannello = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ListViewAdduzioni = New System.Windows.Forms.ListView()
        Me.cmbElementoArchivio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabelSpirale = New System.Windows.Forms.LinkLabel()
        Me.txtInfittisciArea = New System.Windows.Forms.NumericUpDown()
        Me.chkImponiPasso = New System.Windows.Forms.CheckBox()
        Me.txtProf = New System.Windows.Forms.NumericUpDown()
        Me.cmbTMax = New System.Windows.Forms.NumericUpDown()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chkAreaBloccata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnDisegnaAreaPannello = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.txtPassoImposto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNuovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVis = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelPannello = New System.Windows.Forms.Panel()
        Me.PanelSemplice = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelInfittimento = New System.Windows.Forms.Panel()
        Me.PanelImponiPasso = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.txtAreaUtileLocale = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LinkLabelSerpentina = New System.Windows.Forms.LinkLabel()
        Me.lblmat = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.numMaggiorazionePannello, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercCaricoPannello, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInfittisciArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelPannello.SuspendLayout()
        Me.PanelSemplice.SuspendLayout()
        Me.PanelInfittimento.SuspendLayout()
        Me.PanelImponiPasso.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'cmbPasso
        '
        Me.cmbPasso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPasso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPasso.DropDownWidth = 62
        resources.ApplyResources(Me.cmbPasso, "cmbPasso")
        Me.cmbPasso.ForeColor = System.Drawing.Color.Black
        Me.cmbPasso.FormattingEnabled = True
        Me.cmbPasso.Name = "cmbPasso"
        Me.ToolTip1.SetToolTip(Me.cmbPasso, resources.GetString("cmbPasso.ToolTip"))
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'chkInfittisciArea
        '
        resources.ApplyResources(Me.chkInfittisciArea, "chkInfittisciArea")
        Me.chkInfittisciArea.Name = "chkInfittisciArea"
        Me.ToolTip1.SetToolTip(Me.chkInfittisciArea, resources.GetString("chkInfittisciArea.ToolTip"))
        Me.chkInfittisciArea.UseVisualStyleBackColor = True
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        resources.ApplyResources(Me.CheckBox11, "CheckBox11")
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'numMaggiorazionePannello
        '
        resources.ApplyResources(Me.numMaggiorazionePannello, "numMaggiorazionePannello")
        Me.numMaggiorazionePannello.Name = "numMaggiorazionePannello"
        Me.ToolTip1.SetToolTip(Me.numMaggiorazionePannello, resources.GetString("numMaggiorazionePannello.ToolTip"))
        '
        'numPercCaricoPannello
        '
        resources.ApplyResources(Me.numPercCaricoPannello, "numPercCaricoPannello")
        Me.numPercCaricoPannello.Name = "numPercCaricoPannello"
        Me.ToolTip1.SetToolTip(Me.numPercCaricoPannello, resources.GetString("numPercCaricoPannello.ToolTip"))
        Me.numPercCaricoPannello.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'cmbLocaliPannello
        '
        resources.ApplyResources(Me.cmbLocaliPannello, "cmbLocaliPannello")
        Me.cmbLocaliPannello.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocaliPannello.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocaliPannello.DropDownWidth = 400
        Me.cmbLocaliPannello.ForeColor = System.Drawing.Color.Black
        Me.cmbLocaliPannello.FormattingEnabled = True
        Me.cmbLocaliPannello.Name = "cmbLocaliPannello"
        Me.ToolTip1.SetToolTip(Me.cmbLocaliPannello, resources.GetString("cmbLocaliPannello.ToolTip"))
        Me.cmbLocaliPannello.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Name = "Label48"
        '
        'ListViewAdduzioni
        '
        resources.ApplyResources(Me.ListViewAdduzioni, "ListViewAdduzioni")
        Me.ListViewAdduzioni.CheckBoxes = True
        Me.ListViewAdduzioni.HideSelection = False
        Me.ListViewAdduzioni.Name = "ListViewAdduzioni"
        Me.ListViewAdduzioni.ShowItemToolTips = True
        Me.ListViewAdduzioni.UseCompatibleStateImageBehavior = False
        '
        'cmbElementoArchivio
        '
        resources.ApplyResources(Me.cmbElementoArchivio, "cmbElementoArchivio")
        Me.cmbElementoArchivio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbElementoArchivio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElementoArchivio.DropDownWidth = 400
        Me.cmbElementoArchivio.ForeColor = System.Drawing.Color.Black
        Me.cmbElementoArchivio.FormattingEnabled = True
        Me.cmbElementoArchivio.Name = "cmbElementoArchivio"
        Me.cmbElementoArchivio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'cmbStruttura
        '
        resources.ApplyResources(Me.cmbStruttura, "cmbStruttura")
        Me.cmbStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura.DropDownWidth = 400
        Me.cmbStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura.FormattingEnabled = True
        Me.cmbStruttura.Name = "cmbStruttura"
        Me.ToolTip1.SetToolTip(Me.cmbStruttura, resources.GetString("cmbStruttura.ToolTip"))
        Me.cmbStruttura.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LinkLabelSpirale
        '
        resources.ApplyResources(Me.LinkLabelSpirale, "LinkLabelSpirale")
        Me.LinkLabelSpirale.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSpirale.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSpirale.Name = "LinkLabelSpirale"
        Me.LinkLabelSpirale.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelSpirale, resources.GetString("LinkLabelSpirale.ToolTip"))
        '
        'txtInfittisciArea
        '
        Me.txtInfittisciArea.DecimalPlaces = 1
        Me.txtInfittisciArea.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        resources.ApplyResources(Me.txtInfittisciArea, "txtInfittisciArea")
        Me.txtInfittisciArea.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtInfittisciArea.Name = "txtInfittisciArea"
        Me.ToolTip1.SetToolTip(Me.txtInfittisciArea, resources.GetString("txtInfittisciArea.ToolTip"))
        '
        'chkImponiPasso
        '
        resources.ApplyResources(Me.chkImponiPasso, "chkImponiPasso")
        Me.chkImponiPasso.Name = "chkImponiPasso"
        Me.ToolTip1.SetToolTip(Me.chkImponiPasso, resources.GetString("chkImponiPasso.ToolTip"))
        Me.chkImponiPasso.UseVisualStyleBackColor = True
        '
        'txtProf
        '
        Me.txtProf.DecimalPlaces = 3
        resources.ApplyResources(Me.txtProf, "txtProf")
        Me.txtProf.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtProf.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtProf.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtProf.Name = "txtProf"
        Me.ToolTip1.SetToolTip(Me.txtProf, resources.GetString("txtProf.ToolTip"))
        '
        'cmbTMax
        '
        resources.ApplyResources(Me.cmbTMax, "cmbTMax")
        Me.cmbTMax.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.cmbTMax.Name = "cmbTMax"
        Me.ToolTip1.SetToolTip(Me.cmbTMax, resources.GetString("cmbTMax.ToolTip"))
        Me.cmbTMax.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtCodice, resources.GetString("txtCodice.ToolTip"))
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.ToolTip1.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = True
        '
        'chkAreaBloccata
        '
        Me.chkAreaBloccata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAreaBloccata.CheckBoxImageChecked = Global.My.Resources.Resources.lock_161
        Me.chkAreaBloccata.CheckBoxImageUnChecked = Global.My.Resources.Resources.unlock_161
        resources.ApplyResources(Me.chkAreaBloccata, "chkAreaBloccata")
        Me.chkAreaBloccata.Name = "chkAreaBloccata"
        Me.chkAreaBloccata.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkAreaBloccata, resources.GetString("chkAreaBloccata.ToolTip"))
        '
        'btnDisegnaAreaPannello
        '
        Me.btnDisegnaAreaPannello.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnDisegnaAreaPannello, "btnDisegnaAreaPannello")
        Me.btnDisegnaAreaPannello.Name = "btnDisegnaAreaPannello"
        Me.ToolTip1.SetToolTip(Me.btnDisegnaAreaPannello, resources.GetString("btnDisegnaAreaPannello.ToolTip"))
        Me.btnDisegnaAreaPannello.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.ToolTip1.SetToolTip(Me.Button6, resources.GetString("Button6.ToolTip"))
        Me.Button6.UseVisualStyleBackColor = True
        '
        'txtPassoImposto
        '
        Me.txtPassoImposto.DisplayMember = "Text"
        Me.txtPassoImposto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPassoImposto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPassoImposto.ForeColor = System.Drawing.Color.Black
        Me.txtPassoImposto.FormattingEnabled = True
        resources.ApplyResources(Me.txtPassoImposto, "txtPassoImposto")
        Me.txtPassoImposto.Name = "txtPassoImposto"
        Me.txtPassoImposto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.txtPassoImposto, resources.GetString("txtPassoImposto.ToolTip"))
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNuovo, Me.mnuModifica, Me.mnuVis})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'mnuNuovo
        '
        Me.mnuNuovo.Name = "mnuNuovo"
        resources.ApplyResources(Me.mnuNuovo, "mnuNuovo")
        '
        'mnuModifica
        '
        Me.mnuModifica.Name = "mnuModifica"
        resources.ApplyResources(Me.mnuModifica, "mnuModifica")
        '
        'mnuVis
        '
        Me.mnuVis.Name = "mnuVis"
        resources.ApplyResources(Me.mnuVis, "mnuVis")
        '
        'PanelPannello
        '
        resources.ApplyResources(Me.PanelPannello, "PanelPannello")
        Me.PanelPannello.Controls.Add(Me.PanelSemplice)
        Me.PanelPannello.Controls.Add(Me.PanelInfittimento)
        Me.PanelPannello.Controls.Add(Me.PanelImponiPasso)
        Me.PanelPannello.Controls.Add(Me.PanelMain)
        Me.PanelPannello.Controls.Add(Me.Button4)
        Me.PanelPannello.Controls.Add(Me.CheckBox11)
        Me.PanelPannello.Name = "PanelPannello"
        '
        'PanelSemplice
        '
        resources.ApplyResources(Me.PanelSemplice, "PanelSemplice")
        Me.PanelSemplice.Controls.Add(Me.Label9)
        Me.PanelSemplice.Controls.Add(Me.Label48)
        Me.PanelSemplice.Controls.Add(Me.ListViewAdduzioni)
        Me.PanelSemplice.Name = "PanelSemplice"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'PanelInfittimento
        '
        resources.ApplyResources(Me.PanelInfittimento, "PanelInfittimento")
        Me.PanelInfittimento.Controls.Add(Me.txtInfittisciArea)
        Me.PanelInfittimento.Controls.Add(Me.chkInfittisciArea)
        Me.PanelInfittimento.Controls.Add(Me.Label47)
        Me.PanelInfittimento.Controls.Add(Me.Label44)
        Me.PanelInfittimento.Controls.Add(Me.cmbPasso)
        Me.PanelInfittimento.Controls.Add(Me.Label45)
        Me.PanelInfittimento.Controls.Add(Me.Label46)
        Me.PanelInfittimento.Name = "PanelInfittimento"
        '
        'PanelImponiPasso
        '
        resources.ApplyResources(Me.PanelImponiPasso, "PanelImponiPasso")
        Me.PanelImponiPasso.Controls.Add(Me.txtPassoImposto)
        Me.PanelImponiPasso.Controls.Add(Me.Button6)
        Me.PanelImponiPasso.Controls.Add(Me.chkImponiPasso)
        Me.PanelImponiPasso.Controls.Add(Me.Label4)
        Me.PanelImponiPasso.Name = "PanelImponiPasso"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.LinkLabel2)
        Me.PanelMain.Controls.Add(Me.LinkLabel1)
        Me.PanelMain.Controls.Add(Me.btnDisegnaAreaPannello)
        Me.PanelMain.Controls.Add(Me.chkAreaBloccata)
        Me.PanelMain.Controls.Add(Me.txtAreaUtileLocale)
        Me.PanelMain.Controls.Add(Me.Label7)
        Me.PanelMain.Controls.Add(Me.Label8)
        Me.PanelMain.Controls.Add(Me.txtArea)
        Me.PanelMain.Controls.Add(Me.Label5)
        Me.PanelMain.Controls.Add(Me.Label6)
        Me.PanelMain.Controls.Add(Me.Button5)
        Me.PanelMain.Controls.Add(Me.Button3)
        Me.PanelMain.Controls.Add(Me.Button2)
        Me.PanelMain.Controls.Add(Me.LinkLabelSerpentina)
        Me.PanelMain.Controls.Add(Me.LinkLabelSpirale)
        Me.PanelMain.Controls.Add(Me.Button1)
        Me.PanelMain.Controls.Add(Me.cmbStruttura)
        Me.PanelMain.Controls.Add(Me.cmbElementoArchivio)
        Me.PanelMain.Controls.Add(Me.Label64)
        Me.PanelMain.Controls.Add(Me.txtProf)
        Me.PanelMain.Controls.Add(Me.cmbTMax)
        Me.PanelMain.Controls.Add(Me.numMaggiorazionePannello)
        Me.PanelMain.Controls.Add(Me.Label31)
        Me.PanelMain.Controls.Add(Me.Label30)
        Me.PanelMain.Controls.Add(Me.Label40)
        Me.PanelMain.Controls.Add(Me.numPercCaricoPannello)
        Me.PanelMain.Controls.Add(Me.Label1)
        Me.PanelMain.Controls.Add(Me.Label29)
        Me.PanelMain.Controls.Add(Me.lblmat)
        Me.PanelMain.Controls.Add(Me.Label41)
        Me.PanelMain.Controls.Add(Me.txtDescrizione)
        Me.PanelMain.Controls.Add(Me.txtCodice)
        Me.PanelMain.Controls.Add(Me.cmbLocaliPannello)
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.Label3)
        Me.PanelMain.Controls.Add(Me.Label23)
        Me.PanelMain.Name = "PanelMain"
        '
        'txtAreaUtileLocale
        '
        resources.ApplyResources(Me.txtAreaUtileLocale, "txtAreaUtileLocale")
        Me.txtAreaUtileLocale.Name = "txtAreaUtileLocale"
        Me.txtAreaUtileLocale.ReadOnly = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtArea
        '
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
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
        'LinkLabelSerpentina
        '
        resources.ApplyResources(Me.LinkLabelSerpentina, "LinkLabelSerpentina")
        Me.LinkLabelSerpentina.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSerpentina.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSerpentina.Name = "LinkLabelSerpentina"
        Me.LinkLabelSerpentina.TabStop = True
        '
        'lblmat
        '
        resources.ApplyResources(Me.lblmat, "lblmat")
        Me.lblmat.AutoEllipsis = True
        Me.lblmat.Name = "lblmat"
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
        'PanelTitolo
        '
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'BackgroundWorker1
        '
        '
        'ctrPannello
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelPannello)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Name = "ctrPannello"
        CType(Me.numMaggiorazionePannello, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercCaricoPannello, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInfittisciArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelPannello.ResumeLayout(False)
        Me.PanelPannello.PerformLayout()
        Me.PanelSemplice.ResumeLayout(False)
        Me.PanelSemplice.PerformLayout()
        Me.PanelInfittimento.ResumeLayout(False)
        Me.PanelInfittimento.PerformLayout()
        Me.PanelImponiPasso.ResumeLayout(False)
        Me.PanelImponiPasso.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label47 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents cmbPasso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label44 As Label
    Friend WithEvents chkInfittisciArea As CheckBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents numMaggiorazionePannello As NumericUpDown
    Friend WithEvents numPercCaricoPannello As NumericUpDown
    Friend WithEvents cmbLocaliPannello As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label23 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents ListViewAdduzioni As ListView
    Friend WithEvents cmbStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelPannello As Panel
    Friend WithEvents LinkLabelSpirale As LinkLabel
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents mnuNuovo As ToolStripMenuItem
    Friend WithEvents mnuModifica As ToolStripMenuItem
    Friend WithEvents mnuVis As ToolStripMenuItem
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents lblTitolo As Label
    Friend WithEvents PanelSemplice As Panel
    Friend WithEvents PanelMain As Panel
    Friend WithEvents PanelImponiPasso As Panel
    Friend WithEvents chkImponiPasso As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbTMax As NumericUpDown
    Friend WithEvents txtProf As NumericUpDown
    Friend WithEvents txtInfittisciArea As NumericUpDown
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button3 As Button
    Friend WithEvents lblmat As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents LinkLabelSerpentina As LinkLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtArea As TextBox
    Friend WithEvents txtAreaUtileLocale As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkAreaBloccata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label9 As Label
    Friend WithEvents PanelInfittimento As Panel
    Friend WithEvents btnDisegnaAreaPannello As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents txtPassoImposto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
End Class
End Namespace
