Partial Class frm_Materiale
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form. 
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Materiale))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicColore = New System.Windows.Forms.PictureBox()
        Me.PicColore3 = New System.Windows.Forms.PictureBox()
        Me.ChkPreferito = New System.Windows.Forms.CheckBox()
        Me.txtS = New System.Windows.Forms.TextBox()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.txtAdduttanza = New System.Windows.Forms.TextBox()
        Me.txtCosto = New System.Windows.Forms.TextBox()
        Me.txtCapacita = New System.Windows.Forms.TextBox()
        Me.txtLambda = New System.Windows.Forms.TextBox()
        Me.txtM = New System.Windows.Forms.TextBox()
        Me.txtLambdaM = New System.Windows.Forms.TextBox()
        Me.txtDeltaU = New System.Windows.Forms.TextBox()
        Me.txtDeltaA = New System.Windows.Forms.TextBox()
        Me.txtRo = New System.Windows.Forms.TextBox()
        Me.txtUnitaCosto = New System.Windows.Forms.TextBox()
        Me.txtProduttore = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me._Label34_0 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me._Label21_7 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me._Label21_4 = New System.Windows.Forms.Label()
        Me._Label21_3 = New System.Windows.Forms.Label()
        Me._Label21_2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me._Label16_1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me._Label16_0 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me._Label9_0 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Nome = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMuU = New System.Windows.Forms.TextBox()
        Me.txtMuA = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtControl = New TXTextControl.TextControl()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.PanelDentroWait = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.CircularProgress1 = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.TabControlMateriale = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabGenerale = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelParametriMateriale = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TXTmu = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtRig = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkSync = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbSimbolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.cmbRiempimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.txtImmagineAlternativa = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnScegliImg = New System.Windows.Forms.ToolStripButton()
        Me.btnModificaImg = New System.Windows.Forms.ToolStripButton()
        Me.btnCancellaImg = New System.Windows.Forms.ToolStripButton()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.TabRiciclo = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbDistanzaProduzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkStrutturale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRiciclabile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelRiciclabile = New System.Windows.Forms.Panel()
        Me.txtRiciclabilità = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmbCategoriaCAM = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkRinnovabile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRiciclato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelRiciclato = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtRiciclo = New System.Windows.Forms.TextBox()
        Me.chkRivestimento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.labelFileEPD = New System.Windows.Forms.Label()
        Me.llSelezionaEPD = New System.Windows.Forms.LinkLabel()
        Me.labelEPD = New System.Windows.Forms.Label()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.cmbCategoria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtAppartieneANorma = New System.Windows.Forms.TextBox()
        Me.PanelAltriDati = New System.Windows.Forms.GroupBox()
        Me.PanelDocumenti = New System.Windows.Forms.GroupBox()
        Me.lstDocs = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripDocumenti = New System.Windows.Forms.ToolStrip()
        Me.btnDocNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnDocModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnDocElimina = New System.Windows.Forms.ToolStripButton()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.butAggiornaRelazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        CType(Me.PicColore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicColore3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelDentroWait.SuspendLayout()
        CType(Me.TabControlMateriale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMateriale.SuspendLayout()
        Me.TabGenerale.SuspendLayout()
        Me.PanelParametriMateriale.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabRiciclo.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelRiciclabile.SuspendLayout()
        Me.PanelRiciclato.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.PanelAltriDati.SuspendLayout()
        Me.PanelDocumenti.SuspendLayout()
        Me.ToolStripDocumenti.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicColore
        '
        resources.ApplyResources(Me.PicColore, "PicColore")
        Me.PicColore.BackColor = System.Drawing.Color.White
        Me.PicColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicColore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicColore.Name = "PicColore"
        Me.PicColore.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicColore, resources.GetString("PicColore.ToolTip"))
        '
        'PicColore3
        '
        resources.ApplyResources(Me.PicColore3, "PicColore3")
        Me.PicColore3.BackColor = System.Drawing.Color.White
        Me.PicColore3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicColore3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicColore3.Name = "PicColore3"
        Me.PicColore3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicColore3, resources.GetString("PicColore3.ToolTip"))
        '
        'ChkPreferito
        '
        resources.ApplyResources(Me.ChkPreferito, "ChkPreferito")
        Me.ChkPreferito.BackColor = System.Drawing.Color.Transparent
        Me.ChkPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkPreferito.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ChkPreferito.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.ChkPreferito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkPreferito.Image = My.Resources.Resources.NOFavoriteStar_16x16
        Me.ChkPreferito.Name = "ChkPreferito"
        Me.ToolTip1.SetToolTip(Me.ChkPreferito, resources.GetString("ChkPreferito.ToolTip"))
        Me.ChkPreferito.UseVisualStyleBackColor = False
        '
        'txtS
        '
        Me.txtS.AcceptsReturn = True
        resources.ApplyResources(Me.txtS, "txtS")
        Me.txtS.BackColor = System.Drawing.Color.White
        Me.txtS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtS.Name = "txtS"
        '
        'txtCodice
        '
        Me.txtCodice.AcceptsReturn = True
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.BackColor = System.Drawing.Color.White
        Me.txtCodice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodice.Name = "txtCodice"
        '
        'txtAdduttanza
        '
        Me.txtAdduttanza.AcceptsReturn = True
        Me.txtAdduttanza.BackColor = System.Drawing.Color.White
        Me.txtAdduttanza.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdduttanza.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtAdduttanza, "txtAdduttanza")
        Me.txtAdduttanza.Name = "txtAdduttanza"
        '
        'txtCosto
        '
        Me.txtCosto.AcceptsReturn = True
        Me.txtCosto.BackColor = System.Drawing.SystemColors.Window
        Me.txtCosto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCosto.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        '
        'txtCapacita
        '
        Me.txtCapacita.AcceptsReturn = True
        resources.ApplyResources(Me.txtCapacita, "txtCapacita")
        Me.txtCapacita.BackColor = System.Drawing.Color.White
        Me.txtCapacita.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCapacita.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCapacita.Name = "txtCapacita"
        '
        'txtLambda
        '
        Me.txtLambda.AcceptsReturn = True
        resources.ApplyResources(Me.txtLambda, "txtLambda")
        Me.txtLambda.BackColor = System.Drawing.Color.White
        Me.txtLambda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda.Name = "txtLambda"
        Me.txtLambda.TabStop = False
        '
        'txtM
        '
        Me.txtM.AcceptsReturn = True
        resources.ApplyResources(Me.txtM, "txtM")
        Me.txtM.BackColor = System.Drawing.Color.White
        Me.txtM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtM.Name = "txtM"
        '
        'txtLambdaM
        '
        Me.txtLambdaM.AcceptsReturn = True
        resources.ApplyResources(Me.txtLambdaM, "txtLambdaM")
        Me.txtLambdaM.BackColor = System.Drawing.Color.White
        Me.txtLambdaM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambdaM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambdaM.Name = "txtLambdaM"
        '
        'txtDeltaU
        '
        Me.txtDeltaU.AcceptsReturn = True
        Me.txtDeltaU.BackColor = System.Drawing.Color.White
        Me.txtDeltaU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeltaU.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtDeltaU, "txtDeltaU")
        Me.txtDeltaU.Name = "txtDeltaU"
        '
        'txtDeltaA
        '
        Me.txtDeltaA.AcceptsReturn = True
        Me.txtDeltaA.BackColor = System.Drawing.Color.White
        Me.txtDeltaA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeltaA.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtDeltaA, "txtDeltaA")
        Me.txtDeltaA.Name = "txtDeltaA"
        '
        'txtRo
        '
        Me.txtRo.AcceptsReturn = True
        resources.ApplyResources(Me.txtRo, "txtRo")
        Me.txtRo.BackColor = System.Drawing.Color.White
        Me.txtRo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRo.Name = "txtRo"
        '
        'txtUnitaCosto
        '
        Me.txtUnitaCosto.AcceptsReturn = True
        Me.txtUnitaCosto.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnitaCosto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnitaCosto.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtUnitaCosto, "txtUnitaCosto")
        Me.txtUnitaCosto.Name = "txtUnitaCosto"
        '
        'txtProduttore
        '
        Me.txtProduttore.AcceptsReturn = True
        Me.txtProduttore.BackColor = System.Drawing.SystemColors.Window
        Me.txtProduttore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProduttore.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtProduttore, "txtProduttore")
        Me.txtProduttore.Name = "txtProduttore"
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Name = "txtNome"
        '
        '_Label34_0
        '
        resources.ApplyResources(Me._Label34_0, "_Label34_0")
        Me._Label34_0.BackColor = System.Drawing.Color.Transparent
        Me._Label34_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label34_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label34_0.Name = "_Label34_0"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Name = "Label33"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Name = "Label32"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Name = "Label30"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Name = "Label29"
        '
        '_Label21_7
        '
        resources.ApplyResources(Me._Label21_7, "_Label21_7")
        Me._Label21_7.BackColor = System.Drawing.Color.Transparent
        Me._Label21_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label21_7.Name = "_Label21_7"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Name = "Label26"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Name = "Label22"
        '
        '_Label21_4
        '
        resources.ApplyResources(Me._Label21_4, "_Label21_4")
        Me._Label21_4.BackColor = System.Drawing.Color.Transparent
        Me._Label21_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label21_4.Name = "_Label21_4"
        '
        '_Label21_3
        '
        resources.ApplyResources(Me._Label21_3, "_Label21_3")
        Me._Label21_3.BackColor = System.Drawing.Color.Transparent
        Me._Label21_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label21_3.Name = "_Label21_3"
        '
        '_Label21_2
        '
        resources.ApplyResources(Me._Label21_2, "_Label21_2")
        Me._Label21_2.BackColor = System.Drawing.Color.Transparent
        Me._Label21_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label21_2.Name = "_Label21_2"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Name = "Label20"
        '
        '_Label16_1
        '
        resources.ApplyResources(Me._Label16_1, "_Label16_1")
        Me._Label16_1.BackColor = System.Drawing.Color.Transparent
        Me._Label16_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label16_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label16_1.Name = "_Label16_1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Name = "Label18"
        '
        '_Label16_0
        '
        resources.ApplyResources(Me._Label16_0, "_Label16_0")
        Me._Label16_0.BackColor = System.Drawing.Color.Transparent
        Me._Label16_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label16_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label16_0.Name = "_Label16_0"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Name = "Label14"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Name = "Label10"
        '
        '_Label9_0
        '
        resources.ApplyResources(Me._Label9_0, "_Label9_0")
        Me._Label9_0.BackColor = System.Drawing.Color.Transparent
        Me._Label9_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label9_0.Name = "_Label9_0"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Name = "Label3"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Name = "Label27"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label25.Name = "Label25"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Name = "Label24"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Name = "Label11"
        '
        'Nome
        '
        resources.ApplyResources(Me.Nome, "Nome")
        Me.Nome.BackColor = System.Drawing.Color.Transparent
        Me.Nome.Cursor = System.Windows.Forms.Cursors.Default
        Me.Nome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Nome.Name = "Nome"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Name = "Label1"
        '
        'txtMuU
        '
        Me.txtMuU.AcceptsReturn = True
        Me.txtMuU.BackColor = System.Drawing.Color.White
        Me.txtMuU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMuU.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtMuU, "txtMuU")
        Me.txtMuU.Name = "txtMuU"
        '
        'txtMuA
        '
        Me.txtMuA.AcceptsReturn = True
        Me.txtMuA.BackColor = System.Drawing.Color.White
        Me.txtMuA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMuA.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtMuA, "txtMuA")
        Me.txtMuA.Name = "txtMuA"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label38.Name = "Label38"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label41.Name = "Label41"
        '
        'txtControl
        '
        resources.ApplyResources(Me.txtControl, "txtControl")
        Me.txtControl.Name = "txtControl"
        Me.txtControl.UserNames = Nothing
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelWait)
        Me.PanelMain.Controls.Add(Me.TabControlMateriale)
        Me.PanelMain.Controls.Add(Me.PanelNome)
        Me.PanelMain.Controls.Add(Me.txtControl)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelWait
        '
        Me.PanelWait.Controls.Add(Me.PanelDentroWait)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'PanelDentroWait
        '
        Me.PanelDentroWait.Controls.Add(Me.lblStatus)
        Me.PanelDentroWait.Controls.Add(Me.CircularProgress1)
        resources.ApplyResources(Me.PanelDentroWait, "PanelDentroWait")
        Me.PanelDentroWait.Name = "PanelDentroWait"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'CircularProgress1
        '
        Me.CircularProgress1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CircularProgress1, "CircularProgress1")
        Me.CircularProgress1.Name = "CircularProgress1"
        Me.CircularProgress1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'TabControlMateriale
        '
        resources.ApplyResources(Me.TabControlMateriale, "TabControlMateriale")
        Me.TabControlMateriale.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMateriale.AdjustTopGap = 5
        Me.TabControlMateriale.BeforeTouchSize = New System.Drawing.Size(721, 479)
        Me.TabControlMateriale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabControlMateriale.BorderVisible = True
        Me.TabControlMateriale.BorderWidth = 1
        Me.TabControlMateriale.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlMateriale.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlMateriale.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlMateriale.CloseTabOnMiddleClick = False
        Me.TabControlMateriale.Controls.Add(Me.TabGenerale)
        Me.TabControlMateriale.Controls.Add(Me.TabRiciclo)
        Me.TabControlMateriale.FixedSingleBorderColor = System.Drawing.Color.Silver
        Me.TabControlMateriale.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabControlMateriale.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMateriale.Name = "TabControlMateriale"
        Me.TabControlMateriale.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlMateriale.ShowSeparator = False
        Me.TabControlMateriale.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlMateriale.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControlMateriale.ThemeName = "TabRendererDockingWhidbey"
        '
        'TabGenerale
        '
        Me.TabGenerale.Controls.Add(Me.PanelParametriMateriale)
        Me.TabGenerale.Controls.Add(Me.txtAdduttanza)
        Me.TabGenerale.Controls.Add(Me.Label30)
        Me.TabGenerale.Controls.Add(Me.Label29)
        Me.TabGenerale.Controls.Add(Me.PanelImmagine)
        Me.TabGenerale.Controls.Add(Me.txtNote)
        Me.TabGenerale.Image = Nothing
        Me.TabGenerale.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabGenerale, "TabGenerale")
        Me.TabGenerale.Name = "TabGenerale"
        Me.TabGenerale.ShowCloseButton = True
        Me.TabGenerale.ThemesEnabled = False
        '
        'PanelParametriMateriale
        '
        Me.PanelParametriMateriale.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelParametriMateriale, "PanelParametriMateriale")
        Me.PanelParametriMateriale.Name = "PanelParametriMateriale"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label40, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 3, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.TXTmu, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label43, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label33, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtS, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label44, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label38, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCapacita, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDeltaA, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label41, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label34_0, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRo, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label37, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMuU, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me._Label16_0, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMuA, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLambda, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLambdaM, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label9_0, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label16_1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label21_4, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me._Label21_2, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label21_3, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtM, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDeltaU, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRig, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 3, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSync, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Name = "Label31"
        '
        'TXTmu
        '
        Me.TXTmu.AcceptsReturn = True
        resources.ApplyResources(Me.TXTmu, "TXTmu")
        Me.TXTmu.BackColor = System.Drawing.Color.White
        Me.TXTmu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXTmu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXTmu.Name = "TXTmu"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label43.Name = "Label43"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label44.Name = "Label44"
        '
        'ComboBox1
        '
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.TableLayoutPanel1.SetColumnSpan(Me.ComboBox1, 3)
        Me.ComboBox1.DisplayMember = "Text"
        Me.ComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Name = "Label15"
        '
        'txtRig
        '
        Me.txtRig.AcceptsReturn = True
        resources.ApplyResources(Me.txtRig, "txtRig")
        Me.txtRig.BackColor = System.Drawing.Color.White
        Me.txtRig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRig.Name = "txtRig"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Name = "Label16"
        '
        'chkSync
        '
        resources.ApplyResources(Me.chkSync, "chkSync")
        Me.chkSync.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSync.Name = "chkSync"
        Me.chkSync.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Name = "Label17"
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.TableLayoutPanel3)
        Me.PanelImmagine.Controls.Add(Me.txtImmagineAlternativa)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelImmagine, "PanelImmagine")
        Me.PanelImmagine.Name = "PanelImmagine"
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbSimbolo, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label25, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.PicColore, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Picture1, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbRiempimento, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.PicColore3, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel2, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel3, 0, 5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'cmbSimbolo
        '
        resources.ApplyResources(Me.cmbSimbolo, "cmbSimbolo")
        Me.cmbSimbolo.DisplayMember = "Text"
        Me.cmbSimbolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSimbolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSimbolo.ForeColor = System.Drawing.Color.Black
        Me.cmbSimbolo.FormattingEnabled = True
        Me.cmbSimbolo.Name = "cmbSimbolo"
        Me.cmbSimbolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Picture1
        '
        resources.ApplyResources(Me.Picture1, "Picture1")
        Me.Picture1.Name = "Picture1"
        Me.TableLayoutPanel3.SetRowSpan(Me.Picture1, 2)
        Me.Picture1.TabStop = False
        '
        'cmbRiempimento
        '
        resources.ApplyResources(Me.cmbRiempimento, "cmbRiempimento")
        Me.cmbRiempimento.DisplayMember = "Text"
        Me.cmbRiempimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRiempimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRiempimento.ForeColor = System.Drawing.Color.Black
        Me.cmbRiempimento.FormattingEnabled = True
        Me.cmbRiempimento.Name = "cmbRiempimento"
        Me.cmbRiempimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Name = "Label13"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'txtImmagineAlternativa
        '
        resources.ApplyResources(Me.txtImmagineAlternativa, "txtImmagineAlternativa")
        Me.txtImmagineAlternativa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtImmagineAlternativa.Name = "txtImmagineAlternativa"
        Me.txtImmagineAlternativa.ReadOnly = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScegliImg, Me.btnModificaImg, Me.btnCancellaImg})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnScegliImg
        '
        Me.btnScegliImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnScegliImg, "btnScegliImg")
        Me.btnScegliImg.Name = "btnScegliImg"
        '
        'btnModificaImg
        '
        Me.btnModificaImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModificaImg, "btnModificaImg")
        Me.btnModificaImg.Name = "btnModificaImg"
        '
        'btnCancellaImg
        '
        Me.btnCancellaImg.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancellaImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCancellaImg, "btnCancellaImg")
        Me.btnCancellaImg.Name = "btnCancellaImg"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        '
        'TabRiciclo
        '
        Me.TabRiciclo.Controls.Add(Me.TableLayoutPanel2)
        Me.TabRiciclo.Image = Nothing
        Me.TabRiciclo.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabRiciclo, "TabRiciclo")
        Me.TabRiciclo.Name = "TabRiciclo"
        Me.TabRiciclo.ShowCloseButton = True
        Me.TabRiciclo.ThemesEnabled = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbDistanzaProduzione, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkStrutturale, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRiciclabile, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelRiciclabile, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCategoriaCAM, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRinnovabile, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRiciclato, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelRiciclato, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRivestimento, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 9)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'cmbDistanzaProduzione
        '
        resources.ApplyResources(Me.cmbDistanzaProduzione, "cmbDistanzaProduzione")
        Me.cmbDistanzaProduzione.DisplayMember = "Text"
        Me.cmbDistanzaProduzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistanzaProduzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistanzaProduzione.DropDownWidth = 150
        Me.cmbDistanzaProduzione.ForeColor = System.Drawing.Color.Black
        Me.cmbDistanzaProduzione.FormattingEnabled = True
        Me.cmbDistanzaProduzione.Name = "cmbDistanzaProduzione"
        Me.cmbDistanzaProduzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkStrutturale
        '
        resources.ApplyResources(Me.chkStrutturale, "chkStrutturale")
        Me.chkStrutturale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStrutturale.Name = "chkStrutturale"
        Me.chkStrutturale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkRiciclabile
        '
        resources.ApplyResources(Me.chkRiciclabile, "chkRiciclabile")
        Me.chkRiciclabile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiciclabile.Name = "chkRiciclabile"
        Me.chkRiciclabile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelRiciclabile
        '
        resources.ApplyResources(Me.PanelRiciclabile, "PanelRiciclabile")
        Me.PanelRiciclabile.Controls.Add(Me.txtRiciclabilità)
        Me.PanelRiciclabile.Controls.Add(Me.Label49)
        Me.PanelRiciclabile.Controls.Add(Me.Label45)
        Me.PanelRiciclabile.Name = "PanelRiciclabile"
        '
        'txtRiciclabilità
        '
        Me.txtRiciclabilità.AcceptsReturn = True
        Me.txtRiciclabilità.BackColor = System.Drawing.Color.White
        Me.txtRiciclabilità.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRiciclabilità.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtRiciclabilità, "txtRiciclabilità")
        Me.txtRiciclabilità.Name = "txtRiciclabilità"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label49.Name = "Label49"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label45.Name = "Label45"
        '
        'cmbCategoriaCAM
        '
        Me.cmbCategoriaCAM.DisplayMember = "Text"
        Me.cmbCategoriaCAM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategoriaCAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoriaCAM.ForeColor = System.Drawing.Color.Black
        Me.cmbCategoriaCAM.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCategoriaCAM, "cmbCategoriaCAM")
        Me.cmbCategoriaCAM.Name = "cmbCategoriaCAM"
        Me.cmbCategoriaCAM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkRinnovabile
        '
        resources.ApplyResources(Me.chkRinnovabile, "chkRinnovabile")
        Me.chkRinnovabile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRinnovabile.Name = "chkRinnovabile"
        Me.chkRinnovabile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkRiciclato
        '
        resources.ApplyResources(Me.chkRiciclato, "chkRiciclato")
        Me.chkRiciclato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiciclato.Name = "chkRiciclato"
        Me.chkRiciclato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelRiciclato
        '
        resources.ApplyResources(Me.PanelRiciclato, "PanelRiciclato")
        Me.PanelRiciclato.Controls.Add(Me.Label47)
        Me.PanelRiciclato.Controls.Add(Me.Label48)
        Me.PanelRiciclato.Controls.Add(Me.txtRiciclo)
        Me.PanelRiciclato.Name = "PanelRiciclato"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label48.Name = "Label48"
        '
        'txtRiciclo
        '
        Me.txtRiciclo.AcceptsReturn = True
        Me.txtRiciclo.BackColor = System.Drawing.Color.White
        Me.txtRiciclo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRiciclo.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtRiciclo, "txtRiciclo")
        Me.txtRiciclo.Name = "txtRiciclo"
        '
        'chkRivestimento
        '
        resources.ApplyResources(Me.chkRivestimento, "chkRivestimento")
        Me.chkRivestimento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRivestimento.Name = "chkRivestimento"
        Me.chkRivestimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.labelFileEPD)
        Me.Panel1.Controls.Add(Me.llSelezionaEPD)
        Me.Panel1.Controls.Add(Me.labelEPD)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'labelFileEPD
        '
        resources.ApplyResources(Me.labelFileEPD, "labelFileEPD")
        Me.labelFileEPD.Name = "labelFileEPD"
        '
        'llSelezionaEPD
        '
        resources.ApplyResources(Me.llSelezionaEPD, "llSelezionaEPD")
        Me.llSelezionaEPD.LinkColor = System.Drawing.Color.Black
        Me.llSelezionaEPD.Name = "llSelezionaEPD"
        Me.llSelezionaEPD.TabStop = True
        '
        'labelEPD
        '
        resources.ApplyResources(Me.labelEPD, "labelEPD")
        Me.labelEPD.Name = "labelEPD"
        '
        'PanelNome
        '
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Controls.Add(Me.Nome)
        Me.PanelNome.Controls.Add(Me.ChkPreferito)
        Me.PanelNome.Controls.Add(Me.txtNome)
        Me.PanelNome.Controls.Add(Me.Label11)
        Me.PanelNome.Controls.Add(Me.cmbCategoria)
        Me.PanelNome.Controls.Add(Me.Label1)
        Me.PanelNome.Controls.Add(Me.txtCodice)
        Me.PanelNome.Name = "PanelNome"
        '
        'cmbCategoria
        '
        resources.ApplyResources(Me.cmbCategoria, "cmbCategoria")
        Me.cmbCategoria.DisplayMember = "Text"
        Me.cmbCategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.ForeColor = System.Drawing.Color.Black
        Me.cmbCategoria.FormattingEnabled = True
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtAppartieneANorma
        '
        Me.txtAppartieneANorma.AcceptsReturn = True
        Me.txtAppartieneANorma.BackColor = System.Drawing.Color.White
        Me.txtAppartieneANorma.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAppartieneANorma.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtAppartieneANorma, "txtAppartieneANorma")
        Me.txtAppartieneANorma.Name = "txtAppartieneANorma"
        Me.txtAppartieneANorma.ReadOnly = True
        '
        'PanelAltriDati
        '
        Me.PanelAltriDati.Controls.Add(Me.Label26)
        Me.PanelAltriDati.Controls.Add(Me.Label27)
        Me.PanelAltriDati.Controls.Add(Me.Label28)
        Me.PanelAltriDati.Controls.Add(Me._Label21_7)
        Me.PanelAltriDati.Controls.Add(Me.txtProduttore)
        Me.PanelAltriDati.Controls.Add(Me.txtUnitaCosto)
        Me.PanelAltriDati.Controls.Add(Me.txtCosto)
        resources.ApplyResources(Me.PanelAltriDati, "PanelAltriDati")
        Me.PanelAltriDati.Name = "PanelAltriDati"
        Me.PanelAltriDati.TabStop = False
        '
        'PanelDocumenti
        '
        Me.PanelDocumenti.Controls.Add(Me.lstDocs)
        Me.PanelDocumenti.Controls.Add(Me.ToolStripDocumenti)
        resources.ApplyResources(Me.PanelDocumenti, "PanelDocumenti")
        Me.PanelDocumenti.Name = "PanelDocumenti"
        Me.PanelDocumenti.TabStop = False
        '
        'lstDocs
        '
        Me.lstDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        resources.ApplyResources(Me.lstDocs, "lstDocs")
        Me.lstDocs.FullRowSelect = True
        Me.lstDocs.HideSelection = False
        Me.lstDocs.Name = "lstDocs"
        Me.lstDocs.UseCompatibleStateImageBehavior = False
        Me.lstDocs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ToolStripDocumenti
        '
        Me.ToolStripDocumenti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocNuovo, Me.btnDocModifica, Me.btnDocElimina})
        resources.ApplyResources(Me.ToolStripDocumenti, "ToolStripDocumenti")
        Me.ToolStripDocumenti.Name = "ToolStripDocumenti"
        '
        'btnDocNuovo
        '
        Me.btnDocNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocNuovo.Image = My.Resources.Resources.aggiungi_16
        resources.ApplyResources(Me.btnDocNuovo, "btnDocNuovo")
        Me.btnDocNuovo.Name = "btnDocNuovo"
        '
        'btnDocModifica
        '
        Me.btnDocModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDocModifica, "btnDocModifica")
        Me.btnDocModifica.Name = "btnDocModifica"
        '
        'btnDocElimina
        '
        Me.btnDocElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDocElimina, "btnDocElimina")
        Me.btnDocElimina.Name = "btnDocElimina"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdRegistra, Me.btnNuovo, Me.butElimina, Me.butDuplica, Me.butAggiornaRelazione, Me.btnImporta, Me.btnCondividi, Me.butStampa})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cmdRegistra, "cmdRegistra")
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butElimina, "butElimina")
        '
        'butDuplica
        '
        Me.butDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butDuplica.Name = "butDuplica"
        Me.butDuplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butDuplica, "butDuplica")
        '
        'butAggiornaRelazione
        '
        Me.butAggiornaRelazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butAggiornaRelazione.Name = "butAggiornaRelazione"
        resources.ApplyResources(Me.butAggiornaRelazione, "butAggiornaRelazione")
        Me.butAggiornaRelazione.SubItemsExpandWidth = 14
        '
        'btnImporta
        '
        Me.btnImporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnImporta.Name = "btnImporta"
        resources.ApplyResources(Me.btnImporta, "btnImporta")
        Me.btnImporta.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondividi, "btnCondividi")
        '
        'butStampa
        '
        Me.butStampa.BeginGroup = True
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa, "butStampa")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "apri.png")
        Me.ImageList1.Images.SetKeyName(1, "Document_16.png")
        Me.ImageList1.Images.SetKeyName(2, "305_Close_16x16_72.png")
        Me.ImageList1.Images.SetKeyName(3, "Salva16.png")
        Me.ImageList1.Images.SetKeyName(4, "tag.png")
        Me.ImageList1.Images.SetKeyName(5, "DeleteHS.png")
        Me.ImageList1.Images.SetKeyName(6, "FavoriteStar_16x16.png")
        Me.ImageList1.Images.SetKeyName(7, "Folder_Closed_pic_16.png")
        Me.ImageList1.Images.SetKeyName(8, "Folder_Open_16.png")
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'frm_Materiale
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Controls.Add(Me.PanelDocumenti)
        Me.Controls.Add(Me.PanelAltriDati)
        Me.Controls.Add(Me.txtAppartieneANorma)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Materiale"
        CType(Me.PicColore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicColore3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelWait.ResumeLayout(False)
        Me.PanelDentroWait.ResumeLayout(False)
        CType(Me.TabControlMateriale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMateriale.ResumeLayout(False)
        Me.TabGenerale.ResumeLayout(False)
        Me.TabGenerale.PerformLayout()
        Me.PanelParametriMateriale.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabRiciclo.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelRiciclabile.ResumeLayout(False)
        Me.PanelRiciclabile.PerformLayout()
        Me.PanelRiciclato.ResumeLayout(False)
        Me.PanelRiciclato.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.PanelAltriDati.ResumeLayout(False)
        Me.PanelAltriDati.PerformLayout()
        Me.PanelDocumenti.ResumeLayout(False)
        Me.PanelDocumenti.PerformLayout()
        Me.ToolStripDocumenti.ResumeLayout(False)
        Me.ToolStripDocumenti.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
