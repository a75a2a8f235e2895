<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_Elettrico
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
    'Può essere modificata con lo strumento di progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Elettrico))
        Me.PanelTipoGeneratore = New System.Windows.Forms.Panel()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtNomeGen = New System.Windows.Forms.TextBox()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.txtPn = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.txtWgnPo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label270 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.txtWauxPn = New RensaTra.Controlli.LogicalTextBox()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelFiller = New System.Windows.Forms.Panel()
        Me.PanelW = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.txtCENED2_AnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tipCombustibile = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtEtaGn = New RensaTra.Controlli.LogicalTextBox()
        Me.pctComb = New System.Windows.Forms.PictureBox()
        Me.PanelAccumulo = New System.Windows.Forms.Panel()
        Me.lblAccumulo = New System.Windows.Forms.Label()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.PanelUTA = New System.Windows.Forms.Panel()
        Me.lblUTA = New System.Windows.Forms.Label()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanelCircuiti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New Termolog.ctrGEN_DatiAggiuntiviDocumenti()
        Me.CtrGEN_DatiIntervento1 = New Termolog.ctrGEN_DatiIntervento()
        Me.PanelTipoGeneratore.SuspendLayout()
        Me.ExpandablePanelDati.SuspendLayout()
        Me.PanelW.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAccumulo.SuspendLayout()
        Me.PanelUTA.SuspendLayout()
        Me.ExpandablePanelCircuiti.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTipoGeneratore
        '
        resources.ApplyResources(Me.PanelTipoGeneratore, "PanelTipoGeneratore")
        Me.PanelTipoGeneratore.BackColor = System.Drawing.Color.White
        Me.PanelTipoGeneratore.Controls.Add(Me.cmbTipoGeneratore)
        Me.PanelTipoGeneratore.Controls.Add(Me.Label80)
        Me.PanelTipoGeneratore.Name = "PanelTipoGeneratore"
        '
        'cmbTipoGeneratore
        '
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.Name = "Label61"
        '
        'txtNomeGen
        '
        resources.ApplyResources(Me.txtNomeGen, "txtNomeGen")
        Me.txtNomeGen.Name = "txtNomeGen"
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
        Me.cmbTipoCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbTipoCombustibile, resources.GetString("cmbTipoCombustibile.ToolTip"))
        '
        'Label263
        '
        resources.ApplyResources(Me.Label263, "Label263")
        Me.Label263.BackColor = System.Drawing.Color.White
        Me.Label263.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label263.ForeColor = System.Drawing.Color.Black
        Me.Label263.Name = "Label263"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.BackColor = System.Drawing.Color.White
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Name = "Label87"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.White
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'Label272
        '
        resources.ApplyResources(Me.Label272, "Label272")
        Me.Label272.BackColor = System.Drawing.Color.White
        Me.Label272.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label272.ForeColor = System.Drawing.Color.Black
        Me.Label272.Name = "Label272"
        '
        'Label264
        '
        resources.ApplyResources(Me.Label264, "Label264")
        Me.Label264.BackColor = System.Drawing.Color.White
        Me.Label264.Name = "Label264"
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.BackColor = System.Drawing.Color.White
        Me.Label135.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label135.ForeColor = System.Drawing.Color.Black
        Me.Label135.Name = "Label135"
        '
        'Label266
        '
        resources.ApplyResources(Me.Label266, "Label266")
        Me.Label266.BackColor = System.Drawing.Color.White
        Me.Label266.Name = "Label266"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.BackColor = System.Drawing.Color.White
        Me.Label136.Name = "Label136"
        '
        'txtPn
        '
        Me.txtPn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtPn, "txtPn")
        Me.txtPn.Name = "txtPn"
        Me.txtPn.TipDistanza = 5
        Me.txtPn.TipVisibile = False
        '
        'Label137
        '
        resources.ApplyResources(Me.Label137, "Label137")
        Me.Label137.BackColor = System.Drawing.Color.White
        Me.Label137.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label137.ForeColor = System.Drawing.Color.Black
        Me.Label137.Name = "Label137"
        '
        'Label208
        '
        resources.ApplyResources(Me.Label208, "Label208")
        Me.Label208.BackColor = System.Drawing.Color.White
        Me.Label208.Name = "Label208"
        '
        'Label209
        '
        resources.ApplyResources(Me.Label209, "Label209")
        Me.Label209.BackColor = System.Drawing.Color.White
        Me.Label209.Name = "Label209"
        '
        'txtWgnPo
        '
        Me.txtWgnPo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWgnPo, "txtWgnPo")
        Me.txtWgnPo.Name = "txtWgnPo"
        Me.txtWgnPo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtWgnPo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtWgnPo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWgnPo.ValoreMaxValidazione = 0R
        Me.txtWgnPo.ValoreMinValidazione = 0R
        '
        'Label270
        '
        resources.ApplyResources(Me.Label270, "Label270")
        Me.Label270.BackColor = System.Drawing.Color.White
        Me.Label270.Name = "Label270"
        '
        'Label210
        '
        resources.ApplyResources(Me.Label210, "Label210")
        Me.Label210.BackColor = System.Drawing.Color.White
        Me.Label210.ForeColor = System.Drawing.Color.Black
        Me.Label210.Name = "Label210"
        '
        'Label261
        '
        resources.ApplyResources(Me.Label261, "Label261")
        Me.Label261.BackColor = System.Drawing.Color.White
        Me.Label261.Name = "Label261"
        '
        'txtWauxPn
        '
        Me.txtWauxPn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtWauxPn, "txtWauxPn")
        Me.txtWauxPn.Name = "txtWauxPn"
        Me.txtWauxPn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtWauxPn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtWauxPn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWauxPn.ValoreMaxValidazione = 0R
        Me.txtWauxPn.ValoreMinValidazione = 0R
        '
        'Label262
        '
        resources.ApplyResources(Me.Label262, "Label262")
        Me.Label262.BackColor = System.Drawing.Color.White
        Me.Label262.ForeColor = System.Drawing.Color.Black
        Me.Label262.Name = "Label262"
        '
        'ExpandablePanelDati
        '
        resources.ApplyResources(Me.ExpandablePanelDati, "ExpandablePanelDati")
        Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDati.Controls.Add(Me.PanelFiller)
        Me.ExpandablePanelDati.Controls.Add(Me.PanelW)
        Me.ExpandablePanelDati.Controls.Add(Me.PanelMain)
        Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
        Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDati.Style.GradientAngle = 90
        Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
        '
        'PanelFiller
        '
        Me.PanelFiller.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelFiller, "PanelFiller")
        Me.PanelFiller.Name = "PanelFiller"
        '
        'PanelW
        '
        resources.ApplyResources(Me.PanelW, "PanelW")
        Me.PanelW.BackColor = System.Drawing.Color.White
        Me.PanelW.Controls.Add(Me.Label135)
        Me.PanelW.Controls.Add(Me.Label137)
        Me.PanelW.Controls.Add(Me.Label210)
        Me.PanelW.Controls.Add(Me.Label136)
        Me.PanelW.Controls.Add(Me.Label208)
        Me.PanelW.Controls.Add(Me.Label209)
        Me.PanelW.Controls.Add(Me.txtWgnPo)
        Me.PanelW.Controls.Add(Me.Label261)
        Me.PanelW.Controls.Add(Me.txtWauxPn)
        Me.PanelW.Controls.Add(Me.Label262)
        Me.PanelW.Name = "PanelW"
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.txtCENED2_AnnoCostruzione)
        Me.PanelMain.Controls.Add(Me.Label17)
        Me.PanelMain.Controls.Add(Me.Label263)
        Me.PanelMain.Controls.Add(Me.Label87)
        Me.PanelMain.Controls.Add(Me.Label61)
        Me.PanelMain.Controls.Add(Me.PanelTipoGeneratore)
        Me.PanelMain.Controls.Add(Me.Label266)
        Me.PanelMain.Controls.Add(Me.Label22)
        Me.PanelMain.Controls.Add(Me.tipCombustibile)
        Me.PanelMain.Controls.Add(Me.txtNomeGen)
        Me.PanelMain.Controls.Add(Me.txtEtaGn)
        Me.PanelMain.Controls.Add(Me.txtPn)
        Me.PanelMain.Controls.Add(Me.pctComb)
        Me.PanelMain.Controls.Add(Me.Label264)
        Me.PanelMain.Controls.Add(Me.Label272)
        Me.PanelMain.Controls.Add(Me.Label270)
        Me.PanelMain.Controls.Add(Me.Label88)
        Me.PanelMain.Controls.Add(Me.cmbTipoCombustibile)
        Me.PanelMain.Name = "PanelMain"
        '
        'txtCENED2_AnnoCostruzione
        '
        Me.txtCENED2_AnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCENED2_AnnoCostruzione, "txtCENED2_AnnoCostruzione")
        Me.txtCENED2_AnnoCostruzione.Name = "txtCENED2_AnnoCostruzione"
        Me.txtCENED2_AnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtCENED2_AnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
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
        Me.tipCombustibile.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipCombustibile, "tipCombustibile")
        Me.tipCombustibile.Name = "tipCombustibile"
        Me.tipCombustibile.TabStop = False
        '
        'txtEtaGn
        '
        Me.txtEtaGn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEtaGn, "txtEtaGn")
        Me.txtEtaGn.Name = "txtEtaGn"
        Me.txtEtaGn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtEtaGn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtEtaGn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEtaGn.ValoreMaxValidazione = 0R
        Me.txtEtaGn.ValoreMinValidazione = 0R
        '
        'pctComb
        '
        Me.pctComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctComb, "pctComb")
        Me.pctComb.Name = "pctComb"
        Me.pctComb.TabStop = False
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
        Me.lblAccumulo.BackColor = System.Drawing.Color.White
        Me.lblAccumulo.ForeColor = System.Drawing.Color.Black
        Me.lblAccumulo.Name = "lblAccumulo"
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.ToolTip1.SetToolTip(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, resources.GetString("btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.ToolTip"))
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
        Me.lblUTA.BackColor = System.Drawing.Color.White
        Me.lblUTA.ForeColor = System.Drawing.Color.Black
        Me.lblUTA.Name = "lblUTA"
        '
        'btnCircuitoGeneratoreUTA
        '
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.ToolTip1.SetToolTip(Me.btnCircuitoGeneratoreUTA, resources.GetString("btnCircuitoGeneratoreUTA.ToolTip"))
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        '
        'ExpandablePanelCircuiti
        '
        resources.ApplyResources(Me.ExpandablePanelCircuiti, "ExpandablePanelCircuiti")
        Me.ExpandablePanelCircuiti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCircuiti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCircuiti.Controls.Add(Me.PanelUTA)
        Me.ExpandablePanelCircuiti.Controls.Add(Me.PanelAccumulo)
        Me.ExpandablePanelCircuiti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCircuiti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCircuiti.Name = "ExpandablePanelCircuiti"
        Me.ExpandablePanelCircuiti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCircuiti.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCircuiti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCircuiti.Style.GradientAngle = 90
        Me.ExpandablePanelCircuiti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCircuiti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCircuiti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCircuiti.TitleStyle.GradientAngle = 90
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
        'ctrGEN_Elettrico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanelCircuiti)
        Me.Controls.Add(Me.ExpandablePanelDati)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Name = "ctrGEN_Elettrico"
        Me.PanelTipoGeneratore.ResumeLayout(False)
        Me.PanelTipoGeneratore.PerformLayout()
        Me.ExpandablePanelDati.ResumeLayout(False)
        Me.ExpandablePanelDati.PerformLayout()
        Me.PanelW.ResumeLayout(False)
        Me.PanelW.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAccumulo.ResumeLayout(False)
        Me.PanelAccumulo.PerformLayout()
        Me.PanelUTA.ResumeLayout(False)
        Me.PanelUTA.PerformLayout()
        Me.ExpandablePanelCircuiti.ResumeLayout(False)
        Me.ExpandablePanelCircuiti.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelTipoGeneratore As System.Windows.Forms.Panel
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtNomeGen As System.Windows.Forms.TextBox
    Public WithEvents Label263 As System.Windows.Forms.Label
    Public WithEvents Label87 As System.Windows.Forms.Label
    Public WithEvents Label88 As System.Windows.Forms.Label
    Public WithEvents Label272 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Public WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents txtPn As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label208 As System.Windows.Forms.Label
    Friend WithEvents Label209 As System.Windows.Forms.Label
    Friend WithEvents txtWgnPo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label270 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents txtWauxPn As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtrGEN_DatiAggiuntiviDocumenti1 As Termolog.ctrGEN_DatiAggiuntiviDocumenti
    Friend WithEvents lblUTA As Label
    Friend WithEvents lblAccumulo As Label
    Friend WithEvents btnCircuitoGeneratoreUTA As Windows.Forms.Button
    Friend WithEvents btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo As Windows.Forms.Button
    Friend WithEvents pctComb As Windows.Forms.PictureBox
    Friend WithEvents txtEtaGn As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents tipCombustibile As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelW As Windows.Forms.Panel
    Friend WithEvents PanelMain As Windows.Forms.Panel
    Friend WithEvents PanelUTA As Windows.Forms.Panel
    Friend WithEvents PanelAccumulo As Windows.Forms.Panel
    Friend WithEvents PanelFiller As Windows.Forms.Panel
    Friend WithEvents txtCENED2_AnnoCostruzione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents CtrGEN_DatiIntervento1 As ctrGEN_DatiIntervento
    Friend WithEvents ExpandablePanelCircuiti As DevComponents.DotNetBar.ExpandablePanel
End Class
