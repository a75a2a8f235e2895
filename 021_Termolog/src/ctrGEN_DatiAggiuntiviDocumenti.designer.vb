<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_DatiAggiuntiviDocumenti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_DatiAggiuntiviDocumenti))
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.txtMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnChiedi = New System.Windows.Forms.ToolStripButton()
        Me.btnModifcia = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.txtImmagineAlternativa = New System.Windows.Forms.TextBox()
        Me.ExpandablePanel_DatiAggiuntiviDocumenti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelOggettointer = New System.Windows.Forms.Panel()
        Me.ChkOggetto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelPDC = New System.Windows.Forms.Panel()
        Me.cmbLatoEst = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelBiomassaCaldaia = New System.Windows.Forms.Panel()
        Me.ListPercUtilizzo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbEmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPeso = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelVenet = New System.Windows.Forms.Panel()
        Me.lblTipoImipantoVeneto = New System.Windows.Forms.Label()
        Me.cmbTipoImpiantoVeneto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_Relazione_Legge90 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbUbicazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUbicazione = New System.Windows.Forms.Label()
        Me.tipUtilizzaPerAPE = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtAnnoManutenzione = New System.Windows.Forms.NumericUpDown()
        Me.txtAnnoInstallazione = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodiceCatastoRegionale = New System.Windows.Forms.TextBox()
        Me.chkUtilizzaPerAPE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanel_DatiAggiuntiviAPE = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.SuspendLayout()
        Me.PanelOggettointer.SuspendLayout()
        Me.PanelPDC.SuspendLayout()
        Me.PanelBiomassaCaldaia.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelVenet.SuspendLayout()
        Me.Panel_Relazione_Legge90.SuspendLayout()
        CType(Me.tipUtilizzaPerAPE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnoManutenzione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_DatiAggiuntiviAPE.SuspendLayout()
        Me.SuspendLayout()
        'txtDescrizione
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        'Label193
        resources.ApplyResources(Me.Label193, "Label193")
        Me.Label193.BackColor = System.Drawing.Color.White
        Me.Label193.Name = "Label193"
        'Label126
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.BackColor = System.Drawing.Color.White
        Me.Label126.Name = "Label126"
        'txtMarca
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.txtMarca.Name = "txtMarca"
        'txtModello
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        'txtMateriale
        Me.txtMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMateriale.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtMateriale, "txtMateriale")
        Me.txtMateriale.Name = "txtMateriale"
        Me.txtMateriale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label191
        resources.ApplyResources(Me.Label191, "Label191")
        Me.Label191.BackColor = System.Drawing.Color.White
        Me.Label191.Name = "Label191"
        'Label192
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.BackColor = System.Drawing.Color.White
        Me.Label192.Name = "Label192"
        'PanelImmagine
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        Me.PanelImmagine.Controls.Add(Me.LinkLabel3)
        Me.PanelImmagine.Controls.Add(Me.LinkLabel2)
        Me.PanelImmagine.Controls.Add(Me.LinkLabel1)
        Me.PanelImmagine.Controls.Add(Me.txtImmagineAlternativa)
        resources.ApplyResources(Me.PanelImmagine, "PanelImmagine")
        Me.PanelImmagine.Name = "PanelImmagine"
        'pctImmagine
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        'ToolStrip1
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnChiedi, Me.btnModifcia, Me.btnElimina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        'btnChiedi
        Me.btnChiedi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnChiedi, "btnChiedi")
        Me.btnChiedi.Name = "btnChiedi"
        'btnModifcia
        Me.btnModifcia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifcia, "btnModifcia")
        Me.btnModifcia.Name = "btnModifcia"
        'btnElimina
        Me.btnElimina.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        'LinkLabel3
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        'LinkLabel2
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        'LinkLabel1
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        'txtImmagineAlternativa
        resources.ApplyResources(Me.txtImmagineAlternativa, "txtImmagineAlternativa")
        Me.txtImmagineAlternativa.Name = "txtImmagineAlternativa"
        'ExpandablePanel_DatiAggiuntiviDocumenti
        resources.ApplyResources(Me.ExpandablePanel_DatiAggiuntiviDocumenti, "ExpandablePanel_DatiAggiuntiviDocumenti")
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelOggettointer)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelImmagine)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelPDC)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.PanelBiomassaCaldaia)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Controls.Add(Me.Panel1)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Name = "ExpandablePanel_DatiAggiuntiviDocumenti"
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Style.GradientAngle = 90
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleHeight = 34
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.TitleStyle.GradientAngle = 90
        'PanelOggettointer
        resources.ApplyResources(Me.PanelOggettointer, "PanelOggettointer")
        Me.PanelOggettointer.BackColor = System.Drawing.Color.White
        Me.PanelOggettointer.Controls.Add(Me.ChkOggetto)
        Me.PanelOggettointer.Name = "PanelOggettointer"
        'ChkOggetto
        resources.ApplyResources(Me.ChkOggetto, "ChkOggetto")
        Me.ChkOggetto.BackColor = System.Drawing.Color.White
        Me.ChkOggetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkOggetto.Name = "ChkOggetto"
        Me.ChkOggetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'PanelPDC
        resources.ApplyResources(Me.PanelPDC, "PanelPDC")
        Me.PanelPDC.BackColor = System.Drawing.Color.White
        Me.PanelPDC.Controls.Add(Me.cmbLatoEst)
        Me.PanelPDC.Controls.Add(Me.Label6)
        Me.PanelPDC.Name = "PanelPDC"
        'cmbLatoEst
        Me.cmbLatoEst.DisplayMember = "Text"
        Me.cmbLatoEst.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLatoEst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLatoEst.ForeColor = System.Drawing.Color.Black
        Me.cmbLatoEst.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLatoEst, "cmbLatoEst")
        Me.cmbLatoEst.Name = "cmbLatoEst"
        Me.cmbLatoEst.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label6
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        'PanelBiomassaCaldaia
        resources.ApplyResources(Me.PanelBiomassaCaldaia, "PanelBiomassaCaldaia")
        Me.PanelBiomassaCaldaia.BackColor = System.Drawing.Color.White
        Me.PanelBiomassaCaldaia.Controls.Add(Me.ListPercUtilizzo)
        Me.PanelBiomassaCaldaia.Controls.Add(Me.Label5)
        Me.PanelBiomassaCaldaia.Controls.Add(Me.cmbEmissione)
        Me.PanelBiomassaCaldaia.Controls.Add(Me.Label4)
        Me.PanelBiomassaCaldaia.Name = "PanelBiomassaCaldaia"
        'ListPercUtilizzo
        resources.ApplyResources(Me.ListPercUtilizzo, "ListPercUtilizzo")
        Me.ListPercUtilizzo.Name = "ListPercUtilizzo"
        'Label5
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        'cmbEmissione
        Me.cmbEmissione.DisplayMember = "Text"
        Me.cmbEmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbEmissione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbEmissione, "cmbEmissione")
        Me.cmbEmissione.Name = "cmbEmissione"
        Me.cmbEmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label4
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        'Panel1
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtPeso)
        Me.Panel1.Controls.Add(Me.txtMateriale)
        Me.Panel1.Controls.Add(Me.Label191)
        Me.Panel1.Controls.Add(Me.txtModello)
        Me.Panel1.Controls.Add(Me.Label192)
        Me.Panel1.Controls.Add(Me.Label126)
        Me.Panel1.Controls.Add(Me.txtMarca)
        Me.Panel1.Controls.Add(Me.Label193)
        Me.Panel1.Controls.Add(Me.txtDescrizione)
        Me.Panel1.Name = "Panel1"
        'txtPeso
        Me.txtPeso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtPeso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtPeso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPeso.ValoreMaxValidazione = 0R
        Me.txtPeso.ValoreMinValidazione = 0R
        'PanelVenet
        resources.ApplyResources(Me.PanelVenet, "PanelVenet")
        Me.PanelVenet.BackColor = System.Drawing.Color.White
        Me.PanelVenet.Controls.Add(Me.lblTipoImipantoVeneto)
        Me.PanelVenet.Controls.Add(Me.cmbTipoImpiantoVeneto)
        Me.PanelVenet.Name = "PanelVenet"
        'lblTipoImipantoVeneto
        resources.ApplyResources(Me.lblTipoImipantoVeneto, "lblTipoImipantoVeneto")
        Me.lblTipoImipantoVeneto.BackColor = System.Drawing.Color.White
        Me.lblTipoImipantoVeneto.Name = "lblTipoImipantoVeneto"
        'cmbTipoImpiantoVeneto
        Me.cmbTipoImpiantoVeneto.DisplayMember = "Text"
        Me.cmbTipoImpiantoVeneto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoImpiantoVeneto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImpiantoVeneto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoImpiantoVeneto.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoImpiantoVeneto, "cmbTipoImpiantoVeneto")
        Me.cmbTipoImpiantoVeneto.Name = "cmbTipoImpiantoVeneto"
        Me.cmbTipoImpiantoVeneto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Panel_Relazione_Legge90
        resources.ApplyResources(Me.Panel_Relazione_Legge90, "Panel_Relazione_Legge90")
        Me.Panel_Relazione_Legge90.BackColor = System.Drawing.Color.White
        Me.Panel_Relazione_Legge90.Controls.Add(Me.Label3)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.cmbUbicazione)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.lblUbicazione)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.tipUtilizzaPerAPE)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.txtAnnoManutenzione)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.txtAnnoInstallazione)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.Label2)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.txtCodiceCatastoRegionale)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.chkUtilizzaPerAPE)
        Me.Panel_Relazione_Legge90.Controls.Add(Me.Label1)
        Me.Panel_Relazione_Legge90.Name = "Panel_Relazione_Legge90"
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        'cmbUbicazione
        Me.cmbUbicazione.DisplayMember = "Text"
        Me.cmbUbicazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUbicazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUbicazione.ForeColor = System.Drawing.Color.Black
        Me.cmbUbicazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUbicazione, "cmbUbicazione")
        Me.cmbUbicazione.Name = "cmbUbicazione"
        Me.cmbUbicazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'lblUbicazione
        resources.ApplyResources(Me.lblUbicazione, "lblUbicazione")
        Me.lblUbicazione.BackColor = System.Drawing.Color.White
        Me.lblUbicazione.Name = "lblUbicazione"
        'tipUtilizzaPerAPE
        Me.tipUtilizzaPerAPE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipUtilizzaPerAPE.Image = My.Resources.help_16
        resources.ApplyResources(Me.tipUtilizzaPerAPE, "tipUtilizzaPerAPE")
        Me.tipUtilizzaPerAPE.Name = "tipUtilizzaPerAPE"
        Me.tipUtilizzaPerAPE.TabStop = False
        'txtAnnoManutenzione
        resources.ApplyResources(Me.txtAnnoManutenzione, "txtAnnoManutenzione")
        Me.txtAnnoManutenzione.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnnoManutenzione.Minimum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.txtAnnoManutenzione.Name = "txtAnnoManutenzione"
        Me.txtAnnoManutenzione.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        'txtAnnoInstallazione
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnnoInstallazione.Minimum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        Me.txtAnnoInstallazione.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        'Label2
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        'txtCodiceCatastoRegionale
        resources.ApplyResources(Me.txtCodiceCatastoRegionale, "txtCodiceCatastoRegionale")
        Me.txtCodiceCatastoRegionale.Name = "txtCodiceCatastoRegionale"
        'chkUtilizzaPerAPE
        resources.ApplyResources(Me.chkUtilizzaPerAPE, "chkUtilizzaPerAPE")
        Me.chkUtilizzaPerAPE.BackColor = System.Drawing.Color.White
        Me.chkUtilizzaPerAPE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtilizzaPerAPE.Name = "chkUtilizzaPerAPE"
        Me.chkUtilizzaPerAPE.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        'ExpandablePanel_DatiAggiuntiviAPE
        resources.ApplyResources(Me.ExpandablePanel_DatiAggiuntiviAPE, "ExpandablePanel_DatiAggiuntiviAPE")
        Me.ExpandablePanel_DatiAggiuntiviAPE.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_DatiAggiuntiviAPE.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_DatiAggiuntiviAPE.Controls.Add(Me.PanelVenet)
        Me.ExpandablePanel_DatiAggiuntiviAPE.Controls.Add(Me.Panel_Relazione_Legge90)
        Me.ExpandablePanel_DatiAggiuntiviAPE.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_DatiAggiuntiviAPE.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_DatiAggiuntiviAPE.Name = "ExpandablePanel_DatiAggiuntiviAPE"
        Me.ExpandablePanel_DatiAggiuntiviAPE.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviAPE.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiAggiuntiviAPE.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_DatiAggiuntiviAPE.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_DatiAggiuntiviAPE.Style.GradientAngle = 90
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleHeight = 34
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_DatiAggiuntiviAPE.TitleStyle.GradientAngle = 90
        'ctrGEN_DatiAggiuntiviDocumenti
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_DatiAggiuntiviDocumenti)
        Me.Controls.Add(Me.ExpandablePanel_DatiAggiuntiviAPE)
        Me.Name = "ctrGEN_DatiAggiuntiviDocumenti"
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.ResumeLayout(False)
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.PerformLayout()
        Me.PanelOggettointer.ResumeLayout(False)
        Me.PanelOggettointer.PerformLayout()
        Me.PanelPDC.ResumeLayout(False)
        Me.PanelPDC.PerformLayout()
        Me.PanelBiomassaCaldaia.ResumeLayout(False)
        Me.PanelBiomassaCaldaia.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelVenet.ResumeLayout(False)
        Me.PanelVenet.PerformLayout()
        Me.Panel_Relazione_Legge90.ResumeLayout(False)
        Me.Panel_Relazione_Legge90.PerformLayout()
        CType(Me.tipUtilizzaPerAPE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnoManutenzione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_DatiAggiuntiviAPE.ResumeLayout(False)
        Me.ExpandablePanel_DatiAggiuntiviAPE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Public WithEvents Label193 As System.Windows.Forms.Label
    Public WithEvents Label126 As System.Windows.Forms.Label
    Public WithEvents txtMarca As System.Windows.Forms.TextBox
    Public WithEvents txtModello As System.Windows.Forms.TextBox
    Public WithEvents txtMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label191 As System.Windows.Forms.Label
    Public WithEvents txtPeso As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label192 As System.Windows.Forms.Label
    Public WithEvents PanelImmagine As System.Windows.Forms.Panel
    Public WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Public WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Public WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Public WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Public WithEvents txtImmagineAlternativa As System.Windows.Forms.TextBox
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents btnChiedi As System.Windows.Forms.ToolStripButton
    Public WithEvents btnModifcia As System.Windows.Forms.ToolStripButton
    Public WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkUtilizzaPerAPE As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Panel_Relazione_Legge90 As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtCodiceCatastoRegionale As System.Windows.Forms.TextBox
    Public WithEvents lblTipoImipantoVeneto As System.Windows.Forms.Label
    Public WithEvents ExpandablePanel_DatiAggiuntiviDocumenti As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents cmbTipoImpiantoVeneto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtAnnoInstallazione As System.Windows.Forms.NumericUpDown
    Public WithEvents ChkOggetto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelBiomassaCaldaia As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cmbLatoEst As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelPDC As System.Windows.Forms.Panel
    Public WithEvents cmbEmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ListPercUtilizzo As System.Windows.Forms.TextBox
    Friend WithEvents PanelVenet As System.Windows.Forms.Panel
    Friend WithEvents PanelOggettointer As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtAnnoManutenzione As System.Windows.Forms.NumericUpDown
    Friend WithEvents ExpandablePanel_DatiAggiuntiviAPE As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tipUtilizzaPerAPE As RensaTra.Controlli.LogicalTipBox
    Public WithEvents cmbUbicazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblUbicazione As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label

End Class
