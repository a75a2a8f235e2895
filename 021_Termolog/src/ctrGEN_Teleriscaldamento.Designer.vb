<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_Teleriscaldamento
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Teleriscaldamento))
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelFiller = New System.Windows.Forms.Panel()
        Me.PanelAccumulo = New System.Windows.Forms.Panel()
        Me.lblAccumulo = New System.Windows.Forms.Label()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.PanelUTA = New System.Windows.Forms.Panel()
        Me.lblUTA = New System.Windows.Forms.Label()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.PanelCertificazione = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtNProtocollo = New System.Windows.Forms.TextBox()
        Me.chkCertificazioneAttaComprovare = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelUNITS11300_4_2012_2 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtfpnren = New RensaTra.Controlli.LogicalTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtfpren = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chknonConoscoFattorePerdita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtkss = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPLss_env = New RensaTra.Controlli.LogicalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PanelUNITS11300_4_2012_1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbTInstallazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTMedia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTetaAssAwg = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTetass = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtkssenv = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelPn = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtFiss = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LabelUNO = New System.Windows.Forms.Label()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.txtCENED2_AnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tipCombustibile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctComb = New System.Windows.Forms.PictureBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New Termolog.ctrGEN_DatiAggiuntiviDocumenti()
        Me.CtrGEN_DatiIntervento1 = New Termolog.ctrGEN_DatiIntervento()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtKem = New RensaTra.Controlli.LogicalTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ExpandablePanel1.SuspendLayout()
        Me.PanelAccumulo.SuspendLayout()
        Me.PanelUTA.SuspendLayout()
        Me.PanelCertificazione.SuspendLayout()
        Me.PanelUNITS11300_4_2012_2.SuspendLayout()
        Me.PanelUNITS11300_4_2012_1.SuspendLayout()
        Me.PanelPn.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandablePanel1
        '
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        Me.ExpandablePanel1.Controls.Add(Me.PanelFiller)
        Me.ExpandablePanel1.Controls.Add(Me.PanelAccumulo)
        Me.ExpandablePanel1.Controls.Add(Me.PanelUTA)
        Me.ExpandablePanel1.Controls.Add(Me.PanelCertificazione)
        Me.ExpandablePanel1.Controls.Add(Me.PanelUNITS11300_4_2012_2)
        Me.ExpandablePanel1.Controls.Add(Me.PanelUNITS11300_4_2012_1)
        Me.ExpandablePanel1.Controls.Add(Me.PanelPn)
        Me.ExpandablePanel1.Controls.Add(Me.PanelNome)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TitleHeight = 34
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        '
        'PanelFiller
        '
        Me.PanelFiller.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelFiller, "PanelFiller")
        Me.PanelFiller.Name = "PanelFiller"
        '
        'PanelAccumulo
        '
        resources.ApplyResources(Me.PanelAccumulo, "PanelAccumulo")
        Me.PanelAccumulo.BackColor = System.Drawing.Color.White
        Me.PanelAccumulo.Controls.Add(Me.lblAccumulo)
        Me.PanelAccumulo.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo)
        Me.PanelAccumulo.Name = "PanelAccumulo"
        '
        'lblAccumulo
        '
        resources.ApplyResources(Me.lblAccumulo, "lblAccumulo")
        Me.lblAccumulo.BackColor = System.Drawing.Color.Transparent
        Me.lblAccumulo.Name = "lblAccumulo"
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.UseVisualStyleBackColor = False
        '
        'PanelUTA
        '
        resources.ApplyResources(Me.PanelUTA, "PanelUTA")
        Me.PanelUTA.BackColor = System.Drawing.Color.White
        Me.PanelUTA.Controls.Add(Me.lblUTA)
        Me.PanelUTA.Controls.Add(Me.btnCircuitoGeneratoreUTA)
        Me.PanelUTA.Name = "PanelUTA"
        '
        'lblUTA
        '
        resources.ApplyResources(Me.lblUTA, "lblUTA")
        Me.lblUTA.BackColor = System.Drawing.Color.Transparent
        Me.lblUTA.Name = "lblUTA"
        '
        'btnCircuitoGeneratoreUTA
        '
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Image = My.Resources.Resources._037_Colorize_16x16_72
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        '
        'PanelCertificazione
        '
        resources.ApplyResources(Me.PanelCertificazione, "PanelCertificazione")
        Me.PanelCertificazione.BackColor = System.Drawing.Color.White
        Me.PanelCertificazione.Controls.Add(Me.Label35)
        Me.PanelCertificazione.Controls.Add(Me.txtNProtocollo)
        Me.PanelCertificazione.Controls.Add(Me.chkCertificazioneAttaComprovare)
        Me.PanelCertificazione.Name = "PanelCertificazione"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Name = "Label35"
        '
        'txtNProtocollo
        '
        resources.ApplyResources(Me.txtNProtocollo, "txtNProtocollo")
        Me.txtNProtocollo.Name = "txtNProtocollo"
        '
        'chkCertificazioneAttaComprovare
        '
        resources.ApplyResources(Me.chkCertificazioneAttaComprovare, "chkCertificazioneAttaComprovare")
        Me.chkCertificazioneAttaComprovare.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkCertificazioneAttaComprovare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCertificazioneAttaComprovare.Name = "chkCertificazioneAttaComprovare"
        Me.chkCertificazioneAttaComprovare.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        '
        'PanelUNITS11300_4_2012_2
        '
        resources.ApplyResources(Me.PanelUNITS11300_4_2012_2, "PanelUNITS11300_4_2012_2")
        Me.PanelUNITS11300_4_2012_2.BackColor = System.Drawing.Color.White
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label27)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.txtKem)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label22)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label19)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label23)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.txtfpnren)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label20)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.txtfpren)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label18)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label28)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.chknonConoscoFattorePerdita)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label29)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label30)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.txtkss)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.txtPLss_env)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label12)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label26)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label31)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label10)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label16)
        Me.PanelUNITS11300_4_2012_2.Controls.Add(Me.Label15)
        Me.PanelUNITS11300_4_2012_2.Name = "PanelUNITS11300_4_2012_2"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtfpnren
        '
        Me.txtfpnren.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtfpnren, "txtfpnren")
        Me.txtfpnren.Name = "txtfpnren"
        Me.txtfpnren.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtfpnren.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtfpnren.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtfpnren.ValoreMaxValidazione = 0R
        Me.txtfpnren.ValoreMinValidazione = 0R
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtfpren
        '
        Me.txtfpren.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtfpren, "txtfpren")
        Me.txtfpren.Name = "txtfpren"
        Me.txtfpren.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtfpren.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtfpren.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtfpren.ValoreMaxValidazione = 0R
        Me.txtfpren.ValoreMinValidazione = 0R
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'chknonConoscoFattorePerdita
        '
        '
        '
        '
        Me.chknonConoscoFattorePerdita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chknonConoscoFattorePerdita, "chknonConoscoFattorePerdita")
        Me.chknonConoscoFattorePerdita.Name = "chknonConoscoFattorePerdita"
        Me.chknonConoscoFattorePerdita.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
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
        'txtkss
        '
        Me.txtkss.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtkss, "txtkss")
        Me.txtkss.Name = "txtkss"
        Me.txtkss.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtkss.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtkss.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtkss.ValoreMaxValidazione = 0R
        Me.txtkss.ValoreMinValidazione = 0R
        '
        'txtPLss_env
        '
        Me.txtPLss_env.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPLss_env, "txtPLss_env")
        Me.txtPLss_env.Name = "txtPLss_env"
        Me.txtPLss_env.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPLss_env.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtPLss_env.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPLss_env.ValoreMaxValidazione = 0R
        Me.txtPLss_env.ValoreMinValidazione = 0R
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'PanelUNITS11300_4_2012_1
        '
        resources.ApplyResources(Me.PanelUNITS11300_4_2012_1, "PanelUNITS11300_4_2012_1")
        Me.PanelUNITS11300_4_2012_1.BackColor = System.Drawing.Color.White
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label5)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label6)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.cmbTInstallazione)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.cmbTMedia)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label1)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label7)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.txtTetaAssAwg)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label2)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.txtTetass)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label3)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label4)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label8)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label11)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.txtkssenv)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label9)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label141)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label13)
        Me.PanelUNITS11300_4_2012_1.Controls.Add(Me.Label14)
        Me.PanelUNITS11300_4_2012_1.Name = "PanelUNITS11300_4_2012_1"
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
        'cmbTInstallazione
        '
        Me.cmbTInstallazione.DisplayMember = "Text"
        Me.cmbTInstallazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTInstallazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTInstallazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTInstallazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTInstallazione, "cmbTInstallazione")
        Me.cmbTInstallazione.Name = "cmbTInstallazione"
        Me.cmbTInstallazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        '
        'cmbTMedia
        '
        Me.cmbTMedia.DisplayMember = "Text"
        Me.cmbTMedia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTMedia.ForeColor = System.Drawing.Color.Black
        Me.cmbTMedia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTMedia, "cmbTMedia")
        Me.cmbTMedia.Name = "cmbTMedia"
        Me.cmbTMedia.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtTetaAssAwg
        '
        Me.txtTetaAssAwg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTetaAssAwg, "txtTetaAssAwg")
        Me.txtTetaAssAwg.Name = "txtTetaAssAwg"
        Me.txtTetaAssAwg.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTetaAssAwg.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtTetaAssAwg.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTetaAssAwg.ValoreMaxValidazione = 0R
        Me.txtTetaAssAwg.ValoreMinValidazione = 0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtTetass
        '
        Me.txtTetass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTetass, "txtTetass")
        Me.txtTetass.Name = "txtTetass"
        Me.txtTetass.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTetass.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtTetass.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTetass.ValoreMaxValidazione = 0R
        Me.txtTetass.ValoreMinValidazione = 0R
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
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtkssenv
        '
        Me.txtkssenv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtkssenv, "txtkssenv")
        Me.txtkssenv.Name = "txtkssenv"
        Me.txtkssenv.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtkssenv.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtkssenv.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtkssenv.ValoreMaxValidazione = 0R
        Me.txtkssenv.ValoreMinValidazione = 0R
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label141
        '
        resources.ApplyResources(Me.Label141, "Label141")
        Me.Label141.Name = "Label141"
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
        'PanelPn
        '
        resources.ApplyResources(Me.PanelPn, "PanelPn")
        Me.PanelPn.BackColor = System.Drawing.Color.White
        Me.PanelPn.Controls.Add(Me.Label21)
        Me.PanelPn.Controls.Add(Me.Label25)
        Me.PanelPn.Controls.Add(Me.txtFiss)
        Me.PanelPn.Controls.Add(Me.Label24)
        Me.PanelPn.Controls.Add(Me.LabelUNO)
        Me.PanelPn.Name = "PanelPn"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Name = "Label21"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Name = "Label25"
        '
        'txtFiss
        '
        Me.txtFiss.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFiss, "txtFiss")
        Me.txtFiss.Name = "txtFiss"
        Me.txtFiss.TipVisibile = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Name = "Label24"
        '
        'LabelUNO
        '
        resources.ApplyResources(Me.LabelUNO, "LabelUNO")
        Me.LabelUNO.BackColor = System.Drawing.Color.Transparent
        Me.LabelUNO.Name = "LabelUNO"
        '
        'PanelNome
        '
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.BackColor = System.Drawing.Color.White
        Me.PanelNome.Controls.Add(Me.txtCENED2_AnnoCostruzione)
        Me.PanelNome.Controls.Add(Me.Label17)
        Me.PanelNome.Controls.Add(Me.tipCombustibile)
        Me.PanelNome.Controls.Add(Me.Label34)
        Me.PanelNome.Controls.Add(Me.txtNome)
        Me.PanelNome.Controls.Add(Me.cmbTipoCombustibile)
        Me.PanelNome.Controls.Add(Me.pctComb)
        Me.PanelNome.Controls.Add(Me.Label32)
        Me.PanelNome.Name = "PanelNome"
        '
        'txtCENED2_AnnoCostruzione
        '
        Me.txtCENED2_AnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCENED2_AnnoCostruzione, "txtCENED2_AnnoCostruzione")
        Me.txtCENED2_AnnoCostruzione.Name = "txtCENED2_AnnoCostruzione"
        Me.txtCENED2_AnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCENED2_AnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtCENED2_AnnoCostruzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCENED2_AnnoCostruzione.ValoreMaxValidazione = 0R
        Me.txtCENED2_AnnoCostruzione.ValoreMinValidazione = 0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'tipCombustibile
        '
        Me.tipCombustibile.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCombustibile, "tipCombustibile")
        Me.tipCombustibile.Name = "tipCombustibile"
        Me.tipCombustibile.TabStop = False
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Name = "Label34"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'cmbTipoCombustibile
        '
        Me.cmbTipoCombustibile.DisplayMember = "Text"
        Me.cmbTipoCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCombustibile.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoCombustibile, "cmbTipoCombustibile")
        Me.cmbTipoCombustibile.Name = "cmbTipoCombustibile"
        Me.cmbTipoCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2012
        '
        'pctComb
        '
        Me.pctComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctComb, "pctComb")
        Me.pctComb.Name = "pctComb"
        Me.pctComb.TabStop = False
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Name = "Label32"
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        Me.CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = True
        '
        'CtrGEN_DatiIntervento1
        '
        resources.ApplyResources(Me.CtrGEN_DatiIntervento1, "CtrGEN_DatiIntervento1")
        Me.CtrGEN_DatiIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiIntervento1.Name = "CtrGEN_DatiIntervento1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtKem
        '
        Me.txtKem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtKem, "txtKem")
        Me.txtKem.Name = "txtKem"
        Me.txtKem.NumeroDecimali = 5
        Me.txtKem.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtKem.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtKem.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtKem.ValoreMaxValidazione = 0R
        Me.txtKem.ValoreMinValidazione = 0R
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'ctrGEN_Teleriscaldamento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Name = "ctrGEN_Teleriscaldamento"
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.ExpandablePanel1.PerformLayout()
        Me.PanelAccumulo.ResumeLayout(False)
        Me.PanelAccumulo.PerformLayout()
        Me.PanelUTA.ResumeLayout(False)
        Me.PanelUTA.PerformLayout()
        Me.PanelCertificazione.ResumeLayout(False)
        Me.PanelCertificazione.PerformLayout()
        Me.PanelUNITS11300_4_2012_2.ResumeLayout(False)
        Me.PanelUNITS11300_4_2012_2.PerformLayout()
        Me.PanelUNITS11300_4_2012_1.ResumeLayout(False)
        Me.PanelUNITS11300_4_2012_1.PerformLayout()
        Me.PanelPn.ResumeLayout(False)
        Me.PanelPn.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents LabelUNO As System.Windows.Forms.Label
    Friend WithEvents txtNProtocollo As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkCertificazioneAttaComprovare As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtFiss As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PanelUNITS11300_4_2012_2 As System.Windows.Forms.Panel
    Friend WithEvents chknonConoscoFattorePerdita As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtPLss_env As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PanelUNITS11300_4_2012_1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTInstallazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTMedia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTetaAssAwg As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTetass As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtkssenv As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtkss As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents CtrGEN_DatiAggiuntiviDocumenti1 As Termolog.ctrGEN_DatiAggiuntiviDocumenti
    Friend WithEvents btnCircuitoGeneratoreUTA As System.Windows.Forms.Button
    Friend WithEvents btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo As System.Windows.Forms.Button
    Friend WithEvents lblUTA As System.Windows.Forms.Label
    Friend WithEvents lblAccumulo As System.Windows.Forms.Label
    Friend WithEvents pctComb As System.Windows.Forms.PictureBox
    Friend WithEvents PanelUTA As System.Windows.Forms.Panel
    Friend WithEvents PanelAccumulo As System.Windows.Forms.Panel
    Friend WithEvents PanelNome As System.Windows.Forms.Panel
    Friend WithEvents PanelPn As System.Windows.Forms.Panel
    Friend WithEvents PanelCertificazione As System.Windows.Forms.Panel
    Friend WithEvents tipCombustibile As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelFiller As System.Windows.Forms.Panel
    Friend WithEvents txtCENED2_AnnoCostruzione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtfpnren As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtfpren As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtKem As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label

End Class
