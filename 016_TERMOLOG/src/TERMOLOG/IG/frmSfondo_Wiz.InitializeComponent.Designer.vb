Namespace TERMOLOG.IG
Partial Class frmSfondo_Wiz
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSfondo_Wiz))
        Me.chkAssociaAuto = New System.Windows.Forms.CheckBox()
        Me.chkLeggiStruttureDaFile = New System.Windows.Forms.CheckBox()
        Me.PanelStrutture = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.chkLayers_Locali = New System.Windows.Forms.CheckBox()
        Me.chkLayers_Muri = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Locali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLayers_Muri = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_Fili = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Fili = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_Finestre = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Finestre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_Pavimenti = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Pavimenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_Soffitti = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Soffitti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_FiloCopertura = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_FiloCopertura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_Porte = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Porte = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chklayers_Ostacoli = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Ostacoli = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_aggettiH = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_AggettiH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkLayers_pilastri = New System.Windows.Forms.CheckBox()
        Me.cmbLayers_Pilastri = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelHMin = New System.Windows.Forms.Label()
        Me.txtHMin = New System.Windows.Forms.TextBox()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PanelUnSoloLayer = New System.Windows.Forms.Panel()
        Me.cmbLayers = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chklayer = New System.Windows.Forms.CheckBox()
        Me.chkAddSfondo = New System.Windows.Forms.CheckBox()
        Me.txtScala = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.chkUnicoColore = New System.Windows.Forms.CheckBox()
        Me.txtLayers = New System.Windows.Forms.TextBox()
        Me.pctAnteprima = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSfoglia = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkImporta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelAnteprima = New System.Windows.Forms.Panel()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkCentraDisegno = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelImporta = New System.Windows.Forms.Panel()
        Me.pctAnteprima2 = New System.Windows.Forms.PictureBox()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelLayers = New System.Windows.Forms.Panel()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ColorCombControl1 = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.pctAnteprima3 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.PanelStrutture.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUnSoloLayer.SuspendLayout()
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelFile.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelAnteprima.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.PanelImporta.SuspendLayout()
        CType(Me.pctAnteprima2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage3.SuspendLayout()
        Me.PanelLayers.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pctAnteprima3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAssociaAuto
        '
        resources.ApplyResources(Me.chkAssociaAuto, "chkAssociaAuto")
        Me.PanelStrutture.SetColumnSpan(Me.chkAssociaAuto, 4)
        Me.chkAssociaAuto.Name = "chkAssociaAuto"
        Me.chkAssociaAuto.UseVisualStyleBackColor = True
        '
        'chkLeggiStruttureDaFile
        '
        resources.ApplyResources(Me.chkLeggiStruttureDaFile, "chkLeggiStruttureDaFile")
        Me.PanelStrutture.SetColumnSpan(Me.chkLeggiStruttureDaFile, 4)
        Me.chkLeggiStruttureDaFile.Name = "chkLeggiStruttureDaFile"
        Me.chkLeggiStruttureDaFile.UseVisualStyleBackColor = True
        '
        'PanelStrutture
        '
        resources.ApplyResources(Me.PanelStrutture, "PanelStrutture")
        Me.PanelStrutture.Controls.Add(Me.LabelX2, 0, 0)
        Me.PanelStrutture.Controls.Add(Me.LabelX3, 1, 0)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Locali, 0, 1)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Muri, 0, 2)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Locali, 1, 1)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Muri, 1, 2)
        Me.PanelStrutture.Controls.Add(Me.Label6, 2, 1)
        Me.PanelStrutture.Controls.Add(Me.cmbZona, 3, 1)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Fili, 2, 2)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Fili, 3, 2)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Finestre, 0, 3)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Finestre, 1, 3)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Pavimenti, 0, 4)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Pavimenti, 1, 4)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Soffitti, 0, 5)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Soffitti, 1, 5)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_FiloCopertura, 2, 5)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_FiloCopertura, 3, 5)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_Porte, 0, 6)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Porte, 1, 6)
        Me.PanelStrutture.Controls.Add(Me.chklayers_Ostacoli, 0, 7)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Ostacoli, 1, 7)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_aggettiH, 0, 8)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_AggettiH, 1, 8)
        Me.PanelStrutture.Controls.Add(Me.chkLayers_pilastri, 0, 9)
        Me.PanelStrutture.Controls.Add(Me.cmbLayers_Pilastri, 1, 9)
        Me.PanelStrutture.Controls.Add(Me.chkAssociaAuto, 0, 11)
        Me.PanelStrutture.Controls.Add(Me.chkLeggiStruttureDaFile, 0, 12)
        Me.PanelStrutture.Controls.Add(Me.LabelHMin, 4, 5)
        Me.PanelStrutture.Controls.Add(Me.txtHMin, 5, 5)
        Me.PanelStrutture.Name = "PanelStrutture"
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Gray
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX3
        '
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.ForeColor = System.Drawing.Color.Gray
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'chkLayers_Locali
        '
        Me.chkLayers_Locali.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Locali, "chkLayers_Locali")
        Me.chkLayers_Locali.Name = "chkLayers_Locali"
        Me.chkLayers_Locali.UseVisualStyleBackColor = True
        '
        'chkLayers_Muri
        '
        Me.chkLayers_Muri.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Muri, "chkLayers_Muri")
        Me.chkLayers_Muri.Name = "chkLayers_Muri"
        Me.chkLayers_Muri.UseVisualStyleBackColor = True
        '
        'cmbLayers_Locali
        '
        Me.cmbLayers_Locali.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Locali, "cmbLayers_Locali")
        Me.cmbLayers_Locali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Locali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Locali.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Locali.FormattingEnabled = True
        Me.cmbLayers_Locali.Items.AddRange(New Object() {resources.GetString("cmbLayers_Locali.Items"), resources.GetString("cmbLayers_Locali.Items1"), resources.GetString("cmbLayers_Locali.Items2")})
        Me.cmbLayers_Locali.Name = "cmbLayers_Locali"
        '
        'cmbLayers_Muri
        '
        Me.cmbLayers_Muri.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Muri, "cmbLayers_Muri")
        Me.cmbLayers_Muri.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Muri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Muri.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Muri.FormattingEnabled = True
        Me.cmbLayers_Muri.Items.AddRange(New Object() {resources.GetString("cmbLayers_Muri.Items"), resources.GetString("cmbLayers_Muri.Items1"), resources.GetString("cmbLayers_Muri.Items2")})
        Me.cmbLayers_Muri.Name = "cmbLayers_Muri"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbZona
        '
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        Me.cmbZona.Items.AddRange(New Object() {resources.GetString("cmbZona.Items"), resources.GetString("cmbZona.Items1"), resources.GetString("cmbZona.Items2")})
        Me.cmbZona.Name = "cmbZona"
        '
        'chkLayers_Fili
        '
        Me.chkLayers_Fili.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Fili, "chkLayers_Fili")
        Me.chkLayers_Fili.Name = "chkLayers_Fili"
        Me.chkLayers_Fili.UseVisualStyleBackColor = True
        '
        'cmbLayers_Fili
        '
        Me.cmbLayers_Fili.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Fili, "cmbLayers_Fili")
        Me.cmbLayers_Fili.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Fili.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Fili.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Fili.FormattingEnabled = True
        Me.cmbLayers_Fili.Items.AddRange(New Object() {resources.GetString("cmbLayers_Fili.Items"), resources.GetString("cmbLayers_Fili.Items1"), resources.GetString("cmbLayers_Fili.Items2")})
        Me.cmbLayers_Fili.Name = "cmbLayers_Fili"
        '
        'chkLayers_Finestre
        '
        Me.chkLayers_Finestre.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Finestre, "chkLayers_Finestre")
        Me.chkLayers_Finestre.Name = "chkLayers_Finestre"
        Me.chkLayers_Finestre.UseVisualStyleBackColor = True
        '
        'cmbLayers_Finestre
        '
        Me.cmbLayers_Finestre.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Finestre, "cmbLayers_Finestre")
        Me.cmbLayers_Finestre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Finestre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Finestre.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Finestre.FormattingEnabled = True
        Me.cmbLayers_Finestre.Items.AddRange(New Object() {resources.GetString("cmbLayers_Finestre.Items"), resources.GetString("cmbLayers_Finestre.Items1"), resources.GetString("cmbLayers_Finestre.Items2")})
        Me.cmbLayers_Finestre.Name = "cmbLayers_Finestre"
        '
        'chkLayers_Pavimenti
        '
        Me.chkLayers_Pavimenti.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Pavimenti, "chkLayers_Pavimenti")
        Me.chkLayers_Pavimenti.Name = "chkLayers_Pavimenti"
        Me.chkLayers_Pavimenti.UseVisualStyleBackColor = True
        '
        'cmbLayers_Pavimenti
        '
        Me.cmbLayers_Pavimenti.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Pavimenti, "cmbLayers_Pavimenti")
        Me.cmbLayers_Pavimenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Pavimenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Pavimenti.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Pavimenti.FormattingEnabled = True
        Me.cmbLayers_Pavimenti.Items.AddRange(New Object() {resources.GetString("cmbLayers_Pavimenti.Items"), resources.GetString("cmbLayers_Pavimenti.Items1"), resources.GetString("cmbLayers_Pavimenti.Items2")})
        Me.cmbLayers_Pavimenti.Name = "cmbLayers_Pavimenti"
        '
        'chkLayers_Soffitti
        '
        Me.chkLayers_Soffitti.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Soffitti, "chkLayers_Soffitti")
        Me.chkLayers_Soffitti.Name = "chkLayers_Soffitti"
        Me.chkLayers_Soffitti.UseVisualStyleBackColor = True
        '
        'cmbLayers_Soffitti
        '
        Me.cmbLayers_Soffitti.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Soffitti, "cmbLayers_Soffitti")
        Me.cmbLayers_Soffitti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Soffitti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Soffitti.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Soffitti.FormattingEnabled = True
        Me.cmbLayers_Soffitti.Items.AddRange(New Object() {resources.GetString("cmbLayers_Soffitti.Items"), resources.GetString("cmbLayers_Soffitti.Items1"), resources.GetString("cmbLayers_Soffitti.Items2")})
        Me.cmbLayers_Soffitti.Name = "cmbLayers_Soffitti"
        '
        'chkLayers_FiloCopertura
        '
        Me.chkLayers_FiloCopertura.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_FiloCopertura, "chkLayers_FiloCopertura")
        Me.chkLayers_FiloCopertura.Name = "chkLayers_FiloCopertura"
        Me.chkLayers_FiloCopertura.UseVisualStyleBackColor = True
        '
        'cmbLayers_FiloCopertura
        '
        Me.cmbLayers_FiloCopertura.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_FiloCopertura, "cmbLayers_FiloCopertura")
        Me.cmbLayers_FiloCopertura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_FiloCopertura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_FiloCopertura.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_FiloCopertura.FormattingEnabled = True
        Me.cmbLayers_FiloCopertura.Items.AddRange(New Object() {resources.GetString("cmbLayers_FiloCopertura.Items"), resources.GetString("cmbLayers_FiloCopertura.Items1"), resources.GetString("cmbLayers_FiloCopertura.Items2")})
        Me.cmbLayers_FiloCopertura.Name = "cmbLayers_FiloCopertura"
        '
        'chkLayers_Porte
        '
        Me.chkLayers_Porte.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_Porte, "chkLayers_Porte")
        Me.chkLayers_Porte.Name = "chkLayers_Porte"
        Me.chkLayers_Porte.UseVisualStyleBackColor = True
        '
        'cmbLayers_Porte
        '
        Me.cmbLayers_Porte.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Porte, "cmbLayers_Porte")
        Me.cmbLayers_Porte.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Porte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Porte.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Porte.FormattingEnabled = True
        Me.cmbLayers_Porte.Items.AddRange(New Object() {resources.GetString("cmbLayers_Porte.Items"), resources.GetString("cmbLayers_Porte.Items1"), resources.GetString("cmbLayers_Porte.Items2")})
        Me.cmbLayers_Porte.Name = "cmbLayers_Porte"
        '
        'chklayers_Ostacoli
        '
        Me.chklayers_Ostacoli.AllowDrop = True
        resources.ApplyResources(Me.chklayers_Ostacoli, "chklayers_Ostacoli")
        Me.chklayers_Ostacoli.Name = "chklayers_Ostacoli"
        Me.chklayers_Ostacoli.UseVisualStyleBackColor = True
        '
        'cmbLayers_Ostacoli
        '
        Me.cmbLayers_Ostacoli.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Ostacoli, "cmbLayers_Ostacoli")
        Me.cmbLayers_Ostacoli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Ostacoli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Ostacoli.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Ostacoli.FormattingEnabled = True
        Me.cmbLayers_Ostacoli.Items.AddRange(New Object() {resources.GetString("cmbLayers_Ostacoli.Items"), resources.GetString("cmbLayers_Ostacoli.Items1"), resources.GetString("cmbLayers_Ostacoli.Items2")})
        Me.cmbLayers_Ostacoli.Name = "cmbLayers_Ostacoli"
        '
        'chkLayers_aggettiH
        '
        Me.chkLayers_aggettiH.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_aggettiH, "chkLayers_aggettiH")
        Me.chkLayers_aggettiH.Name = "chkLayers_aggettiH"
        Me.chkLayers_aggettiH.UseVisualStyleBackColor = True
        '
        'cmbLayers_AggettiH
        '
        Me.cmbLayers_AggettiH.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_AggettiH, "cmbLayers_AggettiH")
        Me.cmbLayers_AggettiH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_AggettiH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_AggettiH.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_AggettiH.FormattingEnabled = True
        Me.cmbLayers_AggettiH.Items.AddRange(New Object() {resources.GetString("cmbLayers_AggettiH.Items"), resources.GetString("cmbLayers_AggettiH.Items1"), resources.GetString("cmbLayers_AggettiH.Items2")})
        Me.cmbLayers_AggettiH.Name = "cmbLayers_AggettiH"
        '
        'chkLayers_pilastri
        '
        Me.chkLayers_pilastri.AllowDrop = True
        resources.ApplyResources(Me.chkLayers_pilastri, "chkLayers_pilastri")
        Me.chkLayers_pilastri.Name = "chkLayers_pilastri"
        Me.chkLayers_pilastri.UseVisualStyleBackColor = True
        '
        'cmbLayers_Pilastri
        '
        Me.cmbLayers_Pilastri.AllowDrop = True
        resources.ApplyResources(Me.cmbLayers_Pilastri, "cmbLayers_Pilastri")
        Me.cmbLayers_Pilastri.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers_Pilastri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers_Pilastri.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers_Pilastri.FormattingEnabled = True
        Me.cmbLayers_Pilastri.Items.AddRange(New Object() {resources.GetString("cmbLayers_Pilastri.Items"), resources.GetString("cmbLayers_Pilastri.Items1"), resources.GetString("cmbLayers_Pilastri.Items2")})
        Me.cmbLayers_Pilastri.Name = "cmbLayers_Pilastri"
        '
        'LabelHMin
        '
        resources.ApplyResources(Me.LabelHMin, "LabelHMin")
        Me.LabelHMin.Name = "LabelHMin"
        '
        'txtHMin
        '
        resources.ApplyResources(Me.txtHMin, "txtHMin")
        Me.txtHMin.Name = "txtHMin"
        Me.ToolTip1.SetToolTip(Me.txtHMin, resources.GetString("txtHMin.ToolTip"))
        '
        'LogicalTipBox1
        '
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        '
        'PanelUnSoloLayer
        '
        Me.PanelUnSoloLayer.Controls.Add(Me.cmbLayers)
        Me.PanelUnSoloLayer.Controls.Add(Me.chklayer)
        resources.ApplyResources(Me.PanelUnSoloLayer, "PanelUnSoloLayer")
        Me.PanelUnSoloLayer.Name = "PanelUnSoloLayer"
        '
        'cmbLayers
        '
        Me.cmbLayers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers.ForeColor = System.Drawing.Color.Black
        Me.cmbLayers.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLayers, "cmbLayers")
        Me.cmbLayers.Items.AddRange(New Object() {resources.GetString("cmbLayers.Items"), resources.GetString("cmbLayers.Items1"), resources.GetString("cmbLayers.Items2")})
        Me.cmbLayers.Name = "cmbLayers"
        '
        'chklayer
        '
        resources.ApplyResources(Me.chklayer, "chklayer")
        Me.chklayer.Name = "chklayer"
        Me.chklayer.UseVisualStyleBackColor = True
        '
        'chkAddSfondo
        '
        resources.ApplyResources(Me.chkAddSfondo, "chkAddSfondo")
        Me.chkAddSfondo.Name = "chkAddSfondo"
        Me.chkAddSfondo.UseVisualStyleBackColor = True
        '
        'txtScala
        '
        resources.ApplyResources(Me.txtScala, "txtScala")
        Me.txtScala.Name = "txtScala"
        Me.ToolTip1.SetToolTip(Me.txtScala, resources.GetString("txtScala.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbUnita
        '
        resources.ApplyResources(Me.cmbUnita, "cmbUnita")
        Me.cmbUnita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUnita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnita.ForeColor = System.Drawing.Color.Black
        Me.cmbUnita.FormattingEnabled = True
        Me.cmbUnita.Items.AddRange(New Object() {resources.GetString("cmbUnita.Items"), resources.GetString("cmbUnita.Items1"), resources.GetString("cmbUnita.Items2"), Me.ComboItem1, Me.ComboItem2})
        Me.cmbUnita.Name = "cmbUnita"
        Me.ToolTip1.SetToolTip(Me.cmbUnita, resources.GetString("cmbUnita.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'btnColore
        '
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.BackColor = System.Drawing.Color.Silver
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColore.Name = "btnColore"
        Me.btnColore.UseVisualStyleBackColor = False
        '
        'chkUnicoColore
        '
        resources.ApplyResources(Me.chkUnicoColore, "chkUnicoColore")
        Me.chkUnicoColore.Checked = True
        Me.chkUnicoColore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnicoColore.Name = "chkUnicoColore"
        Me.chkUnicoColore.UseVisualStyleBackColor = True
        '
        'txtLayers
        '
        resources.ApplyResources(Me.txtLayers, "txtLayers")
        Me.txtLayers.Name = "txtLayers"
        '
        'pctAnteprima
        '
        Me.pctAnteprima.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pctAnteprima, "pctAnteprima")
        Me.pctAnteprima.Name = "pctAnteprima"
        Me.pctAnteprima.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctAnteprima, resources.GetString("pctAnteprima.ToolTip"))
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSfoglia, Me.btnModifica, Me.btnDuplica})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnSfoglia
        '
        Me.btnSfoglia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSfoglia.Image = My.Resources.Resources.apri_16
        resources.ApplyResources(Me.btnSfoglia, "btnSfoglia")
        Me.btnSfoglia.Name = "btnSfoglia"
        '
        'btnModifica
        '
        Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        Me.btnModifica.Name = "btnModifica"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDuplica.Image = My.Resources.Resources.duplica_
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.AnimationTime = 50
        Me.ExpandableSplitter1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.Empty
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        resources.ApplyResources(Me.ExpandableSplitter1, "ExpandableSplitter1")
        Me.ExpandableSplitter1.ExpandableControl = Me.txtLayers
        Me.ExpandableSplitter1.Expanded = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.ForeColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.Empty
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.None
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        Me.ExpandableSplitter1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ExpandableSplitter1, resources.GetString("ExpandableSplitter1.ToolTip"))
        '
        'Label3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PanelFile
        '
        Me.PanelFile.BackColor = System.Drawing.Color.White
        Me.PanelFile.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelFile, "PanelFile")
        Me.PanelFile.Name = "PanelFile"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.chkImporta, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelAnteprima, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'chkImporta
        '
        resources.ApplyResources(Me.chkImporta, "chkImporta")
        '
        '
        '
        Me.chkImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkImporta, 2)
        Me.chkImporta.Name = "chkImporta"
        Me.chkImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelAnteprima
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelAnteprima, 2)
        Me.PanelAnteprima.Controls.Add(Me.pctAnteprima)
        Me.PanelAnteprima.Controls.Add(Me.WarningBox1)
        Me.PanelAnteprima.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelAnteprima, "PanelAnteprima")
        Me.PanelAnteprima.Name = "PanelAnteprima"
        '
        'WarningBox1
        '
        resources.ApplyResources(Me.WarningBox1, "WarningBox1")
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        Me.WarningBox1.ColorScheme = DevComponents.DotNetBar.Controls.eWarningBoxColorScheme.Green
        Me.WarningBox1.Name = "WarningBox1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel2, 2)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmbUnita)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtScala)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'chkCentraDisegno
        '
        resources.ApplyResources(Me.chkCentraDisegno, "chkCentraDisegno")
        Me.chkCentraDisegno.Name = "chkCentraDisegno"
        Me.chkCentraDisegno.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderImage = My.Resources.Resources._16_freccia_d
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.PanelFile)
        Me.WizardPage1.Name = "WizardPage1"
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.PanelImporta)
        Me.WizardPage2.Name = "WizardPage2"
        '
        '
        '
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelImporta
        '
        Me.PanelImporta.BackColor = System.Drawing.Color.White
        Me.PanelImporta.Controls.Add(Me.LogicalTipBox1)
        Me.PanelImporta.Controls.Add(Me.pctAnteprima2)
        Me.PanelImporta.Controls.Add(Me.LabelX1)
        Me.PanelImporta.Controls.Add(Me.PanelStrutture)
        resources.ApplyResources(Me.PanelImporta, "PanelImporta")
        Me.PanelImporta.Name = "PanelImporta"
        '
        'pctAnteprima2
        '
        resources.ApplyResources(Me.pctAnteprima2, "pctAnteprima2")
        Me.pctAnteprima2.Name = "pctAnteprima2"
        Me.pctAnteprima2.TabStop = False
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.PanelLayers)
        Me.WizardPage3.Controls.Add(Me.PanelUnSoloLayer)
        Me.WizardPage3.Name = "WizardPage3"
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelLayers
        '
        Me.PanelLayers.Controls.Add(Me.ItemPanel1)
        Me.PanelLayers.Controls.Add(Me.Panel2)
        Me.PanelLayers.Controls.Add(Me.ExpandableSplitter1)
        Me.PanelLayers.Controls.Add(Me.txtLayers)
        resources.ApplyResources(Me.PanelLayers, "PanelLayers")
        Me.PanelLayers.Name = "PanelLayers"
        '
        'ItemPanel1
        '
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.MultiLine = True
        Me.ItemPanel1.Name = "ItemPanel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Name = "Panel2"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'WizardPage4
        '
        resources.ApplyResources(Me.WizardPage4, "WizardPage4")
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.Controls.Add(Me.Panel1)
        Me.WizardPage4.Name = "WizardPage4"
        '
        '
        '
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ColorCombControl1)
        Me.Panel1.Controls.Add(Me.pctAnteprima3)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ColorCombControl1
        '
        resources.ApplyResources(Me.ColorCombControl1, "ColorCombControl1")
        Me.ColorCombControl1.Name = "ColorCombControl1"
        '
        'pctAnteprima3
        '
        resources.ApplyResources(Me.pctAnteprima3, "pctAnteprima3")
        Me.pctAnteprima3.Name = "pctAnteprima3"
        Me.pctAnteprima3.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkAddSfondo, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnColore, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkUnicoColore, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCentraDisegno, 0, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'frmSfondo_Wiz
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSfondo_Wiz"
        Me.PanelStrutture.ResumeLayout(False)
        Me.PanelStrutture.PerformLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUnSoloLayer.ResumeLayout(False)
        Me.PanelUnSoloLayer.PerformLayout()
        CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelFile.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelAnteprima.ResumeLayout(False)
        Me.PanelAnteprima.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.PanelImporta.ResumeLayout(False)
        Me.PanelImporta.PerformLayout()
        CType(Me.pctAnteprima2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage3.ResumeLayout(False)
        Me.PanelLayers.ResumeLayout(False)
        Me.PanelLayers.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.WizardPage4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pctAnteprima3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
