Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSELEZIONE_Strutture))
        Dim ToolTipInfo1 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        Dim ToolTipInfo2 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelRelazione = New System.Windows.Forms.Panel()
        Me.CircularProgress2 = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.SplitContainerRELAZIONE = New System.Windows.Forms.SplitContainer()
        Me.CustomColorBlender1 = New DevComponents.DotNetBar.ColorPickers.CustomColorBlender()
        Me.tblRel = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripRight = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto_Relazione = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto_Relazione = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione_Relazione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCheck_Relazione = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorOrdinamento = New System.Windows.Forms.ToolStripSeparator()
        Me.lblOrdinamento = New System.Windows.Forms.ToolStripLabel()
        Me.cmbOrdinamento = New System.Windows.Forms.ToolStripComboBox()
        Me.PanelNuovoRel = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox2 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox3 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox4 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox5 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox6 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox7 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox8 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox9 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox10 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox11 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.txtCercaRel2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeaderNome = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderCodice = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderSostituzione = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderTipo = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVerso = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderS = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderArea = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderU = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderC = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderUso = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_U = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Sfasa = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Glaser = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderVer_Ht = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderNote = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeaderColore = New DevComponents.AdvTree.ColumnHeader()
        Me.PanelRelazioneAggiungi = New System.Windows.Forms.Panel()
        Me.SymbolBox12 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelFloat = New System.Windows.Forms.Panel()
        Me.btnRel_Raggruppa = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Rinomina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Modifica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnRel_Nuovo = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.txtCercaRel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv4 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv5 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.trvStruA = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader_Archivio_Nome = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader_Archivio_S = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader_Archivio_U = New DevComponents.AdvTree.ColumnHeader()
        Me.PanelFloatArchivio = New System.Windows.Forms.Panel()
        Me.btnArc_Trasferisci = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_Elimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_Edit = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnArc_New = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.TabPageAdv6 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv7 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(CType(Nothing, System.Windows.Forms.Control))
        Me.SplitContainerARCHIVIO = New System.Windows.Forms.SplitContainer()
        Me.tblArchivio = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripLeft = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCheck_Archivio = New System.Windows.Forms.ToolStripButton()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelCloud = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabControlAdv2 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv8 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv9 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelArchivio = New System.Windows.Forms.Panel()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TrasferisciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportaStruttureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RinominaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContraiTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspandiTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspandoSoloLaSelezioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssociaAiSerramentiSelezionatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ElencoCodiciENomiDelleStruttureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaggruppaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaPOnteTermicoFEMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandablePanelArchivio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LineTitoloV = New DevComponents.DotNetBar.Controls.Line()
        Me.LineTitoloH = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelStrutture = New System.Windows.Forms.Panel()
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRelazione.SuspendLayout()
        CType(Me.SplitContainerRELAZIONE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRELAZIONE.Panel1.SuspendLayout()
        Me.SplitContainerRELAZIONE.Panel2.SuspendLayout()
        Me.SplitContainerRELAZIONE.SuspendLayout()
        Me.tblRel.SuspendLayout()
        Me.ToolStripRight.SuspendLayout()
        Me.PanelNuovoRel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.PanelRelazioneAggiungi.SuspendLayout()
        Me.PanelFloat.SuspendLayout()
        CType(Me.trvStruA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.trvStruA.SuspendLayout()
        Me.PanelFloatArchivio.SuspendLayout()
        CType(Me.SplitContainerARCHIVIO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerARCHIVIO.Panel1.SuspendLayout()
        Me.SplitContainerARCHIVIO.Panel2.SuspendLayout()
        Me.SplitContainerARCHIVIO.SuspendLayout()
        Me.tblArchivio.SuspendLayout()
        Me.ToolStripLeft.SuspendLayout()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv2.SuspendLayout()
        Me.PanelArchivio.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ExpandablePanelArchivio.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelStrutture.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        ToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo1.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Body.Text = resources.GetString("resource.Text")
        ToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo1.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo1.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Header.Text = resources.GetString("resource.Text1")
        Me.SuperToolTip1.SetToolTip(Me.PictureBox1, ToolTipInfo1)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.AutoEllipsis = True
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
        Me.Label12.AutoEllipsis = True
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
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Picture1)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.AutoEllipsis = True
        Me.Label1.Name = "Label1"
        '
        'Picture1
        '
        resources.ApplyResources(Me.Picture1, "Picture1")
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Name = "Picture1"
        Me.Picture1.TabStop = False
        ToolTipInfo2.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo2.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo2.Body.Text = resources.GetString("resource.Text2")
        ToolTipInfo2.Footer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo2.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo2.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo2.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo2.Header.Text = resources.GetString("resource.Text3")
        Me.SuperToolTip1.SetToolTip(Me.Picture1, ToolTipInfo2)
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.AutoEllipsis = True
        Me.Label2.Name = "Label2"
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
        'PanelRelazione
        '
        Me.PanelRelazione.Controls.Add(Me.CircularProgress2)
        Me.PanelRelazione.Controls.Add(Me.SplitContainerRELAZIONE)
        resources.ApplyResources(Me.PanelRelazione, "PanelRelazione")
        Me.PanelRelazione.Name = "PanelRelazione"
        '
        'CircularProgress2
        '
        Me.CircularProgress2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.CircularProgress2, "CircularProgress2")
        Me.CircularProgress2.Name = "CircularProgress2"
        Me.CircularProgress2.ProgressText = "Trasferimento in corso"
        Me.CircularProgress2.ProgressTextColor = System.Drawing.Color.Black
        Me.CircularProgress2.ProgressTextVisible = True
        Me.CircularProgress2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        '
        'SplitContainerRELAZIONE
        '
        resources.ApplyResources(Me.SplitContainerRELAZIONE, "SplitContainerRELAZIONE")
        Me.SplitContainerRELAZIONE.Name = "SplitContainerRELAZIONE"
        '
        'SplitContainerRELAZIONE.Panel1
        '
        Me.SplitContainerRELAZIONE.Panel1.Controls.Add(Me.CustomColorBlender1)
        Me.SplitContainerRELAZIONE.Panel1.Controls.Add(Me.tblRel)
        Me.SplitContainerRELAZIONE.Panel1.Controls.Add(Me.Button2)
        '
        'SplitContainerRELAZIONE.Panel2
        '
        Me.SplitContainerRELAZIONE.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainerRELAZIONE.Panel2Collapsed = True
        '
        'CustomColorBlender1
        '
        resources.ApplyResources(Me.CustomColorBlender1, "CustomColorBlender1")
        Me.CustomColorBlender1.Name = "CustomColorBlender1"
        Me.ToolTip1.SetToolTip(Me.CustomColorBlender1, resources.GetString("CustomColorBlender1.ToolTip"))
        '
        'tblRel
        '
        resources.ApplyResources(Me.tblRel, "tblRel")
        Me.tblRel.Controls.Add(Me.ToolStripRight, 0, 1)
        Me.tblRel.Controls.Add(Me.PanelNuovoRel, 0, 0)
        Me.tblRel.Controls.Add(Me.AdvTree1, 0, 2)
        Me.tblRel.Controls.Add(Me.txtCercaRel, 1, 1)
        Me.tblRel.Name = "tblRel"
        '
        'ToolStripRight
        '
        Me.ToolStripRight.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripRight, "ToolStripRight")
        Me.ToolStripRight.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto_Relazione, Me.btnComprimiTutto_Relazione, Me.btnEspandiSoloSelezione_Relazione, Me.ToolStripSeparator6, Me.btnCheck_Relazione, Me.SeparatorOrdinamento, Me.lblOrdinamento, Me.cmbOrdinamento})
        Me.ToolStripRight.Name = "ToolStripRight"
        '
        'btnEspandiTutto_Relazione
        '
        Me.btnEspandiTutto_Relazione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto_Relazione, "btnEspandiTutto_Relazione")
        Me.btnEspandiTutto_Relazione.Name = "btnEspandiTutto_Relazione"
        '
        'btnComprimiTutto_Relazione
        '
        Me.btnComprimiTutto_Relazione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto_Relazione, "btnComprimiTutto_Relazione")
        Me.btnComprimiTutto_Relazione.Name = "btnComprimiTutto_Relazione"
        '
        'btnEspandiSoloSelezione_Relazione
        '
        Me.btnEspandiSoloSelezione_Relazione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione_Relazione, "btnEspandiSoloSelezione_Relazione")
        Me.btnEspandiSoloSelezione_Relazione.Name = "btnEspandiSoloSelezione_Relazione"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'btnCheck_Relazione
        '
        Me.btnCheck_Relazione.CheckOnClick = True
        Me.btnCheck_Relazione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCheck_Relazione, "btnCheck_Relazione")
        Me.btnCheck_Relazione.Name = "btnCheck_Relazione"
        '
        'SeparatorOrdinamento
        '
        Me.SeparatorOrdinamento.Name = "SeparatorOrdinamento"
        resources.ApplyResources(Me.SeparatorOrdinamento, "SeparatorOrdinamento")
        '
        'lblOrdinamento
        '
        resources.ApplyResources(Me.lblOrdinamento, "lblOrdinamento")
        Me.lblOrdinamento.Name = "lblOrdinamento"
        '
        'cmbOrdinamento
        '
        Me.cmbOrdinamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbOrdinamento, "cmbOrdinamento")
        Me.cmbOrdinamento.Name = "cmbOrdinamento"
        '
        'PanelNuovoRel
        '
        Me.PanelNuovoRel.BackColor = System.Drawing.Color.White
        Me.tblRel.SetColumnSpan(Me.PanelNuovoRel, 2)
        Me.PanelNuovoRel.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelNuovoRel.Controls.Add(Me.txtCercaRel2)
        Me.PanelNuovoRel.Controls.Add(Me.ButtonX1)
        resources.ApplyResources(Me.PanelNuovoRel, "PanelNuovoRel")
        Me.PanelNuovoRel.Name = "PanelNuovoRel"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox5)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox6)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox7)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox8)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox9)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox10)
        Me.FlowLayoutPanel1.Controls.Add(Me.SymbolBox11)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(&HF013)
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, resources.GetString("SymbolBox1.ToolTip"))
        '
        'SymbolBox2
        '
        Me.SymbolBox2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox2, "SymbolBox2")
        Me.SymbolBox2.Name = "SymbolBox2"
        Me.SymbolBox2.Symbol = ChrW(&HF008)
        Me.SymbolBox2.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox2, resources.GetString("SymbolBox2.ToolTip"))
        '
        'SymbolBox3
        '
        Me.SymbolBox3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox3, "SymbolBox3")
        Me.SymbolBox3.Name = "SymbolBox3"
        Me.SymbolBox3.Symbol = "57425"
        Me.SymbolBox3.SymbolColor = System.Drawing.Color.Silver
        Me.SymbolBox3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.SymbolBox3, resources.GetString("SymbolBox3.ToolTip"))
        '
        'SymbolBox4
        '
        Me.SymbolBox4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox4, "SymbolBox4")
        Me.SymbolBox4.Name = "SymbolBox4"
        Me.SymbolBox4.Symbol = "57703"
        Me.SymbolBox4.SymbolColor = System.Drawing.Color.Silver
        Me.SymbolBox4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.SymbolBox4, resources.GetString("SymbolBox4.ToolTip"))
        '
        'SymbolBox5
        '
        Me.SymbolBox5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox5.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox5, "SymbolBox5")
        Me.SymbolBox5.Name = "SymbolBox5"
        Me.SymbolBox5.Symbol = "57385"
        Me.SymbolBox5.SymbolColor = System.Drawing.Color.Silver
        Me.SymbolBox5.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.SymbolBox5, resources.GetString("SymbolBox5.ToolTip"))
        '
        'SymbolBox6
        '
        Me.SymbolBox6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox6.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox6, "SymbolBox6")
        Me.SymbolBox6.Name = "SymbolBox6"
        Me.SymbolBox6.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox6, resources.GetString("SymbolBox6.ToolTip"))
        '
        'SymbolBox7
        '
        Me.SymbolBox7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox7.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox7, "SymbolBox7")
        Me.SymbolBox7.Name = "SymbolBox7"
        Me.SymbolBox7.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox7, resources.GetString("SymbolBox7.ToolTip"))
        '
        'SymbolBox8
        '
        Me.SymbolBox8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox8.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox8, "SymbolBox8")
        Me.SymbolBox8.Name = "SymbolBox8"
        Me.SymbolBox8.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox8, resources.GetString("SymbolBox8.ToolTip"))
        '
        'SymbolBox9
        '
        Me.SymbolBox9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox9.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox9, "SymbolBox9")
        Me.SymbolBox9.Name = "SymbolBox9"
        Me.SymbolBox9.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox9, resources.GetString("SymbolBox9.ToolTip"))
        '
        'SymbolBox10
        '
        Me.SymbolBox10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox10.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox10, "SymbolBox10")
        Me.SymbolBox10.Name = "SymbolBox10"
        Me.SymbolBox10.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox10, resources.GetString("SymbolBox10.ToolTip"))
        '
        'SymbolBox11
        '
        Me.SymbolBox11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox11.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox11, "SymbolBox11")
        Me.SymbolBox11.Name = "SymbolBox11"
        Me.SymbolBox11.SymbolColor = System.Drawing.Color.Silver
        Me.ToolTip1.SetToolTip(Me.SymbolBox11, resources.GetString("SymbolBox11.ToolTip"))
        '
        'txtCercaRel2
        '
        resources.ApplyResources(Me.txtCercaRel2, "txtCercaRel2")
        Me.txtCercaRel2.Border.Class = "TextBoxBorder"
        Me.txtCercaRel2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCercaRel2.ButtonCustom.Symbol = "57676"
        Me.txtCercaRel2.ButtonCustom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.txtCercaRel2.Name = "txtCercaRel2"
        Me.txtCercaRel2.PreventEnterBeep = True
        Me.txtCercaRel2.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaRel2.WatermarkColor = System.Drawing.Color.Gray
        Me.txtCercaRel2.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem17, Me.ButtonItem18, Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem20, Me.LabelItem1, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem13, Me.ButtonItem14, Me.ButtonItem15, Me.ButtonItem16, Me.ButtonItem12, Me.ButtonItem19})
        Me.ButtonX1.Symbol = ChrW(&HF0C9)
        Me.ButtonX1.SymbolColor = System.Drawing.Color.Silver
        Me.ButtonX1.SymbolSize = 20.0!
        '
        'ButtonItem17
        '
        Me.ButtonItem17.Checked = True
        Me.ButtonItem17.Name = "ButtonItem17"
        resources.ApplyResources(Me.ButtonItem17, "ButtonItem17")
        Me.ButtonItem17.Visible = False
        '
        'ButtonItem18
        '
        Me.ButtonItem18.Name = "ButtonItem18"
        resources.ApplyResources(Me.ButtonItem18, "ButtonItem18")
        Me.ButtonItem18.Visible = False
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem20
        '
        Me.ButtonItem20.Name = "ButtonItem20"
        resources.ApplyResources(Me.ButtonItem20, "ButtonItem20")
        '
        'LabelItem1
        '
        Me.LabelItem1.BeginGroup = True
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        '
        'ButtonItem13
        '
        Me.ButtonItem13.Name = "ButtonItem13"
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ButtonItem14
        '
        Me.ButtonItem14.Name = "ButtonItem14"
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.Name = "ButtonItem15"
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'ButtonItem12
        '
        Me.ButtonItem12.BeginGroup = True
        Me.ButtonItem12.Name = "ButtonItem12"
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        '
        'ButtonItem19
        '
        Me.ButtonItem19.Name = "ButtonItem19"
        resources.ApplyResources(Me.ButtonItem19, "ButtonItem19")
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderNome)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderCodice)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderSostituzione)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderTipo)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderVerso)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderS)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderArea)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderU)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderC)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderUso)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderVer_U)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderVer_Sfasa)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderVer_Glaser)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderVer_Ht)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderNote)
        Me.AdvTree1.Columns.Add(Me.ColumnHeaderColore)
        Me.tblRel.SetColumnSpan(Me.AdvTree1, 2)
        Me.AdvTree1.Controls.Add(Me.PanelRelazioneAggiungi)
        Me.AdvTree1.Controls.Add(Me.PanelFloat)
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.DragDropEnabled = False
        Me.AdvTree1.HotTracking = True
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.MultiNodeDragDropAllowed = False
        Me.AdvTree1.MultiSelect = True
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeSpacing = 2
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        '
        'ColumnHeaderNome
        '
        Me.ColumnHeaderNome.Name = "ColumnHeaderNome"
        Me.ColumnHeaderNome.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderNome, "ColumnHeaderNome")
        Me.ColumnHeaderNome.Width.Absolute = 150
        '
        'ColumnHeaderCodice
        '
        Me.ColumnHeaderCodice.Name = "ColumnHeaderCodice"
        resources.ApplyResources(Me.ColumnHeaderCodice, "ColumnHeaderCodice")
        Me.ColumnHeaderCodice.Width.Absolute = 60
        '
        'ColumnHeaderSostituzione
        '
        Me.ColumnHeaderSostituzione.Name = "ColumnHeaderSostituzione"
        Me.ColumnHeaderSostituzione.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderSostituzione, "ColumnHeaderSostituzione")
        Me.ColumnHeaderSostituzione.Width.Absolute = 150
        '
        'ColumnHeaderTipo
        '
        Me.ColumnHeaderTipo.Name = "ColumnHeaderTipo"
        Me.ColumnHeaderTipo.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderTipo, "ColumnHeaderTipo")
        Me.ColumnHeaderTipo.Width.Absolute = 150
        Me.ColumnHeaderTipo.Width.AutoSize = True
        Me.ColumnHeaderTipo.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderVerso
        '
        Me.ColumnHeaderVerso.Name = "ColumnHeaderVerso"
        Me.ColumnHeaderVerso.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVerso, "ColumnHeaderVerso")
        Me.ColumnHeaderVerso.Width.Absolute = 120
        Me.ColumnHeaderVerso.Width.AutoSize = True
        Me.ColumnHeaderVerso.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderS
        '
        Me.ColumnHeaderS.Name = "ColumnHeaderS"
        Me.ColumnHeaderS.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderS, "ColumnHeaderS")
        Me.ColumnHeaderS.Width.Absolute = 70
        Me.ColumnHeaderS.Width.AutoSize = True
        Me.ColumnHeaderS.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderArea
        '
        Me.ColumnHeaderArea.Name = "ColumnHeaderArea"
        Me.ColumnHeaderArea.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderArea, "ColumnHeaderArea")
        Me.ColumnHeaderArea.Width.Absolute = 70
        Me.ColumnHeaderArea.Width.AutoSize = True
        Me.ColumnHeaderArea.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderU
        '
        Me.ColumnHeaderU.CellsBackColor = System.Drawing.Color.WhiteSmoke
        Me.ColumnHeaderU.Name = "ColumnHeaderU"
        Me.ColumnHeaderU.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderU, "ColumnHeaderU")
        Me.ColumnHeaderU.Width.Absolute = 70
        Me.ColumnHeaderU.Width.AutoSize = True
        Me.ColumnHeaderU.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderC
        '
        Me.ColumnHeaderC.Name = "ColumnHeaderC"
        Me.ColumnHeaderC.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderC, "ColumnHeaderC")
        Me.ColumnHeaderC.Width.Absolute = 150
        Me.ColumnHeaderC.Width.AutoSize = True
        Me.ColumnHeaderC.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderUso
        '
        Me.ColumnHeaderUso.Name = "ColumnHeaderUso"
        Me.ColumnHeaderUso.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderUso, "ColumnHeaderUso")
        Me.ColumnHeaderUso.Width.Absolute = 150
        Me.ColumnHeaderUso.Width.AutoSize = True
        Me.ColumnHeaderUso.Width.AutoSizeMinHeader = True
        '
        'ColumnHeaderVer_U
        '
        Me.ColumnHeaderVer_U.Name = "ColumnHeaderVer_U"
        Me.ColumnHeaderVer_U.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_U, "ColumnHeaderVer_U")
        Me.ColumnHeaderVer_U.Width.Absolute = 40
        '
        'ColumnHeaderVer_Sfasa
        '
        Me.ColumnHeaderVer_Sfasa.Name = "ColumnHeaderVer_Sfasa"
        Me.ColumnHeaderVer_Sfasa.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Sfasa, "ColumnHeaderVer_Sfasa")
        Me.ColumnHeaderVer_Sfasa.Width.Absolute = 40
        '
        'ColumnHeaderVer_Glaser
        '
        Me.ColumnHeaderVer_Glaser.Name = "ColumnHeaderVer_Glaser"
        Me.ColumnHeaderVer_Glaser.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Glaser, "ColumnHeaderVer_Glaser")
        Me.ColumnHeaderVer_Glaser.Width.Absolute = 40
        '
        'ColumnHeaderVer_Ht
        '
        Me.ColumnHeaderVer_Ht.Name = "ColumnHeaderVer_Ht"
        Me.ColumnHeaderVer_Ht.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderVer_Ht, "ColumnHeaderVer_Ht")
        Me.ColumnHeaderVer_Ht.Width.Absolute = 40
        '
        'ColumnHeaderNote
        '
        Me.ColumnHeaderNote.Name = "ColumnHeaderNote"
        Me.ColumnHeaderNote.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeaderNote, "ColumnHeaderNote")
        Me.ColumnHeaderNote.Width.Absolute = 70
        '
        'ColumnHeaderColore
        '
        Me.ColumnHeaderColore.DoubleClickAutoSize = False
        Me.ColumnHeaderColore.Editable = False
        Me.ColumnHeaderColore.Name = "ColumnHeaderColore"
        resources.ApplyResources(Me.ColumnHeaderColore, "ColumnHeaderColore")
        Me.ColumnHeaderColore.Width.Absolute = 16
        '
        'PanelRelazioneAggiungi
        '
        resources.ApplyResources(Me.PanelRelazioneAggiungi, "PanelRelazioneAggiungi")
        Me.PanelRelazioneAggiungi.Controls.Add(Me.SymbolBox12)
        Me.PanelRelazioneAggiungi.Name = "PanelRelazioneAggiungi"
        '
        'SymbolBox12
        '
        Me.SymbolBox12.BackgroundStyle.Class = "TextBoxBorder"
        Me.SymbolBox12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.SymbolBox12.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SymbolBox12, "SymbolBox12")
        Me.SymbolBox12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SymbolBox12.Name = "SymbolBox12"
        Me.SymbolBox12.Symbol = "57669"
        Me.SymbolBox12.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.SymbolBox12, resources.GetString("SymbolBox12.ToolTip"))
        '
        'PanelFloat
        '
        resources.ApplyResources(Me.PanelFloat, "PanelFloat")
        Me.PanelFloat.Controls.Add(Me.btnRel_Raggruppa)
        Me.PanelFloat.Controls.Add(Me.btnRel_Rinomina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Elimina)
        Me.PanelFloat.Controls.Add(Me.btnRel_Modifica)
        Me.PanelFloat.Controls.Add(Me.btnRel_Nuovo)
        Me.PanelFloat.Name = "PanelFloat"
        '
        'btnRel_Raggruppa
        '
        Me.btnRel_Raggruppa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Raggruppa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Raggruppa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnRel_Raggruppa, "btnRel_Raggruppa")
        Me.btnRel_Raggruppa.Name = "btnRel_Raggruppa"
        Me.btnRel_Raggruppa.Symbol = "58055"
        Me.btnRel_Raggruppa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnRel_Raggruppa, resources.GetString("btnRel_Raggruppa.ToolTip"))
        '
        'btnRel_Rinomina
        '
        Me.btnRel_Rinomina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Rinomina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Rinomina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnRel_Rinomina, "btnRel_Rinomina")
        Me.btnRel_Rinomina.Name = "btnRel_Rinomina"
        Me.btnRel_Rinomina.Symbol = "59598"
        Me.btnRel_Rinomina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnRel_Rinomina, resources.GetString("btnRel_Rinomina.ToolTip"))
        '
        'btnRel_Elimina
        '
        Me.btnRel_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnRel_Elimina, "btnRel_Elimina")
        Me.btnRel_Elimina.Name = "btnRel_Elimina"
        Me.btnRel_Elimina.Symbol = "57676"
        Me.btnRel_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnRel_Elimina, resources.GetString("btnRel_Elimina.ToolTip"))
        '
        'btnRel_Modifica
        '
        Me.btnRel_Modifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Modifica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnRel_Modifica, "btnRel_Modifica")
        Me.btnRel_Modifica.Name = "btnRel_Modifica"
        Me.btnRel_Modifica.Symbol = "57680"
        Me.btnRel_Modifica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnRel_Modifica, resources.GetString("btnRel_Modifica.ToolTip"))
        '
        'btnRel_Nuovo
        '
        Me.btnRel_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRel_Nuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRel_Nuovo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnRel_Nuovo, "btnRel_Nuovo")
        Me.btnRel_Nuovo.Name = "btnRel_Nuovo"
        Me.btnRel_Nuovo.Symbol = "57669"
        Me.btnRel_Nuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnRel_Nuovo, resources.GetString("btnRel_Nuovo.ToolTip"))
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'txtCercaRel
        '
        Me.txtCercaRel.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtCercaRel.AutoCompleteCustomSource"), resources.GetString("txtCercaRel.AutoCompleteCustomSource1"), resources.GetString("txtCercaRel.AutoCompleteCustomSource2"), resources.GetString("txtCercaRel.AutoCompleteCustomSource3"), resources.GetString("txtCercaRel.AutoCompleteCustomSource4"), resources.GetString("txtCercaRel.AutoCompleteCustomSource5"), resources.GetString("txtCercaRel.AutoCompleteCustomSource6"), resources.GetString("txtCercaRel.AutoCompleteCustomSource7"), resources.GetString("txtCercaRel.AutoCompleteCustomSource8"), resources.GetString("txtCercaRel.AutoCompleteCustomSource9"), resources.GetString("txtCercaRel.AutoCompleteCustomSource10"), resources.GetString("txtCercaRel.AutoCompleteCustomSource11"), resources.GetString("txtCercaRel.AutoCompleteCustomSource12")})
        Me.txtCercaRel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaRel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaRel.BackColor = System.Drawing.Color.White
        Me.txtCercaRel.Border.Class = "TextBoxBorder"
        Me.txtCercaRel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaRel.ButtonCustom.Image = CType(resources.GetObject("txtCercaRel.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaRel.ButtonCustom.Visible = True
        Me.txtCercaRel.ButtonCustom2.Image = My.Resources.Resources.RelationshipsHS1
        Me.txtCercaRel.ButtonCustom2.Visible = True
        Me.txtCercaRel.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaRel, "txtCercaRel")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtCercaRel, CType((DevComponents.DotNetBar.eAmbientSettings.BackColor Or DevComponents.DotNetBar.eAmbientSettings.ForeColor), DevComponents.DotNetBar.eAmbientSettings))
        Me.txtCercaRel.ForeColor = System.Drawing.Color.Black
        Me.txtCercaRel.Name = "txtCercaRel"
        Me.txtCercaRel.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaRel.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.Image = My.Resources.Resources.APRIECHIUDI2
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'TabPageAdv4
        '
        Me.TabPageAdv4.Image = Nothing
        Me.TabPageAdv4.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv4, "TabPageAdv4")
        Me.TabPageAdv4.Name = "TabPageAdv4"
        Me.TabPageAdv4.ShowCloseButton = True
        Me.TabPageAdv4.ThemesEnabled = False
        '
        'TabPageAdv5
        '
        Me.TabPageAdv5.Image = Nothing
        Me.TabPageAdv5.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv5, "TabPageAdv5")
        Me.TabPageAdv5.Name = "TabPageAdv5"
        Me.TabPageAdv5.ShowCloseButton = True
        Me.TabPageAdv5.ThemesEnabled = False
        '
        'trvStruA
        '
        Me.trvStruA.AllowDrop = True
        Me.trvStruA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.trvStruA.Columns.Add(Me.ColumnHeader_Archivio_Nome)
        Me.trvStruA.Columns.Add(Me.ColumnHeader_Archivio_S)
        Me.trvStruA.Columns.Add(Me.ColumnHeader_Archivio_U)
        Me.tblArchivio.SetColumnSpan(Me.trvStruA, 2)
        Me.trvStruA.Controls.Add(Me.PanelFloatArchivio)
        resources.ApplyResources(Me.trvStruA, "trvStruA")
        Me.trvStruA.DragDropEnabled = False
        Me.trvStruA.HotTracking = True
        Me.trvStruA.ImageIndex = 0
        Me.trvStruA.ImageList = Me.ImageList2
        Me.trvStruA.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.trvStruA.MultiNodeDragDropAllowed = False
        Me.trvStruA.Name = "trvStruA"
        Me.trvStruA.NodesConnector = Me.NodeConnector2
        Me.trvStruA.PathSeparator = ";"
        '
        'ColumnHeader_Archivio_Nome
        '
        Me.ColumnHeader_Archivio_Nome.Name = "ColumnHeader_Archivio_Nome"
        Me.ColumnHeader_Archivio_Nome.SortingEnabled = False
        Me.ColumnHeader_Archivio_Nome.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader_Archivio_Nome, "ColumnHeader_Archivio_Nome")
        Me.ColumnHeader_Archivio_Nome.Width.Absolute = 150
        '
        'ColumnHeader_Archivio_S
        '
        Me.ColumnHeader_Archivio_S.Name = "ColumnHeader_Archivio_S"
        Me.ColumnHeader_Archivio_S.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeader_Archivio_S, "ColumnHeader_Archivio_S")
        Me.ColumnHeader_Archivio_S.Width.Absolute = 150
        Me.ColumnHeader_Archivio_S.Width.AutoSize = True
        Me.ColumnHeader_Archivio_S.Width.AutoSizeMinHeader = True
        '
        'ColumnHeader_Archivio_U
        '
        Me.ColumnHeader_Archivio_U.Name = "ColumnHeader_Archivio_U"
        Me.ColumnHeader_Archivio_U.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeader_Archivio_U, "ColumnHeader_Archivio_U")
        Me.ColumnHeader_Archivio_U.Width.Absolute = 150
        Me.ColumnHeader_Archivio_U.Width.AutoSize = True
        Me.ColumnHeader_Archivio_U.Width.AutoSizeMinHeader = True
        '
        'PanelFloatArchivio
        '
        resources.ApplyResources(Me.PanelFloatArchivio, "PanelFloatArchivio")
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Trasferisci)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Elimina)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_Edit)
        Me.PanelFloatArchivio.Controls.Add(Me.btnArc_New)
        Me.PanelFloatArchivio.Name = "PanelFloatArchivio"
        '
        'btnArc_Trasferisci
        '
        Me.btnArc_Trasferisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Trasferisci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Trasferisci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnArc_Trasferisci, "btnArc_Trasferisci")
        Me.btnArc_Trasferisci.Name = "btnArc_Trasferisci"
        Me.btnArc_Trasferisci.Symbol = "57684"
        Me.btnArc_Trasferisci.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnArc_Trasferisci, resources.GetString("btnArc_Trasferisci.ToolTip"))
        '
        'btnArc_Elimina
        '
        Me.btnArc_Elimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Elimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Elimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnArc_Elimina, "btnArc_Elimina")
        Me.btnArc_Elimina.Name = "btnArc_Elimina"
        Me.btnArc_Elimina.Symbol = "57676"
        Me.btnArc_Elimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnArc_Elimina, resources.GetString("btnArc_Elimina.ToolTip"))
        '
        'btnArc_Edit
        '
        Me.btnArc_Edit.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_Edit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_Edit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnArc_Edit, "btnArc_Edit")
        Me.btnArc_Edit.Name = "btnArc_Edit"
        Me.btnArc_Edit.Symbol = "57680"
        Me.btnArc_Edit.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnArc_Edit, resources.GetString("btnArc_Edit.ToolTip"))
        '
        'btnArc_New
        '
        Me.btnArc_New.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnArc_New.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArc_New.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.btnArc_New, "btnArc_New")
        Me.btnArc_New.Name = "btnArc_New"
        Me.btnArc_New.Symbol = "57669"
        Me.btnArc_New.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.btnArc_New, resources.GetString("btnArc_New.ToolTip"))
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageList2, "ImageList2")
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'NodeConnector2
        '
        Me.NodeConnector2.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector2.LineColor = System.Drawing.Color.Silver
        '
        'TabPageAdv6
        '
        Me.TabPageAdv6.Image = Nothing
        Me.TabPageAdv6.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv6, "TabPageAdv6")
        Me.TabPageAdv6.Name = "TabPageAdv6"
        Me.TabPageAdv6.ShowCloseButton = True
        Me.TabPageAdv6.ThemesEnabled = False
        '
        'TabPageAdv7
        '
        Me.TabPageAdv7.Image = Nothing
        Me.TabPageAdv7.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv7, "TabPageAdv7")
        Me.TabPageAdv7.Name = "TabPageAdv7"
        Me.TabPageAdv7.ShowCloseButton = True
        Me.TabPageAdv7.ThemesEnabled = False
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SplitContainerARCHIVIO
        '
        Me.SplitContainerARCHIVIO.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SplitContainerARCHIVIO, "SplitContainerARCHIVIO")
        Me.SplitContainerARCHIVIO.Name = "SplitContainerARCHIVIO"
        '
        'SplitContainerARCHIVIO.Panel1
        '
        Me.SplitContainerARCHIVIO.Panel1.Controls.Add(Me.tblArchivio)
        Me.SplitContainerARCHIVIO.Panel1.Controls.Add(Me.PanelCloud)
        Me.SplitContainerARCHIVIO.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainerARCHIVIO.Panel1.Controls.Add(Me.TabControlAdv2)
        '
        'SplitContainerARCHIVIO.Panel2
        '
        Me.SplitContainerARCHIVIO.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainerARCHIVIO.Panel2Collapsed = True
        '
        'tblArchivio
        '
        resources.ApplyResources(Me.tblArchivio, "tblArchivio")
        Me.tblArchivio.Controls.Add(Me.ToolStripLeft, 0, 0)
        Me.tblArchivio.Controls.Add(Me.trvStruA, 0, 1)
        Me.tblArchivio.Controls.Add(Me.txtCercaGenerale, 1, 0)
        Me.tblArchivio.Name = "tblArchivio"
        '
        'ToolStripLeft
        '
        Me.ToolStripLeft.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripLeft, "ToolStripLeft")
        Me.ToolStripLeft.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripLeft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione, Me.ToolStripSeparator5, Me.btnCheck_Archivio})
        Me.ToolStripLeft.Name = "ToolStripLeft"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto, "btnEspandiTutto")
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto, "btnComprimiTutto")
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione, "btnEspandiSoloSelezione")
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'btnCheck_Archivio
        '
        Me.btnCheck_Archivio.CheckOnClick = True
        Me.btnCheck_Archivio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCheck_Archivio, "btnCheck_Archivio")
        Me.btnCheck_Archivio.Name = "btnCheck_Archivio"
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtCercaGenerale.AutoCompleteCustomSource"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource1"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource2"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource3"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource4"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource5"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource6"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource7"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource8"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource9"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource10"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource11"), resources.GetString("txtCercaGenerale.AutoCompleteCustomSource12")})
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.BackColor = System.Drawing.Color.White
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.ButtonCustom.Image = CType(resources.GetObject("txtCercaGenerale.ButtonCustom.Image"), System.Drawing.Image)
        Me.txtCercaGenerale.ButtonCustom.Visible = True
        Me.txtCercaGenerale.ButtonCustom2.Image = My.Resources.Resources.RelationshipsHS1
        Me.txtCercaGenerale.ButtonCustom2.Visible = True
        Me.txtCercaGenerale.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaGenerale, "txtCercaGenerale")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtCercaGenerale, CType((DevComponents.DotNetBar.eAmbientSettings.BackColor Or DevComponents.DotNetBar.eAmbientSettings.ForeColor), DevComponents.DotNetBar.eAmbientSettings))
        Me.txtCercaGenerale.ForeColor = System.Drawing.Color.Black
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'PanelCloud
        '
        Me.PanelCloud.AllowDrop = True
        Me.PanelCloud.BackgroundImage = My.Resources.Resources.ko
        resources.ApplyResources(Me.PanelCloud, "PanelCloud")
        Me.PanelCloud.Name = "PanelCloud"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.Image = My.Resources.Resources.APRIECHIUDI2
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabControlAdv2
        '
        resources.ApplyResources(Me.TabControlAdv2, "TabControlAdv2")
        Me.TabControlAdv2.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.AdjustTopGap = 2
        Me.TabControlAdv2.BeforeTouchSize = New System.Drawing.Size(450, 27)
        Me.TabControlAdv2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv2.BorderWidth = 2
        Me.TabControlAdv2.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseTabOnMiddleClick = False
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv4)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv5)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv6)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv7)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv8)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv9)
        Me.TabControlAdv2.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.Name = "TabControlAdv2"
        Me.TabControlAdv2.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv2.ShowSeparator = False
        Me.TabControlAdv2.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererWhidbey)
        Me.TabControlAdv2.ThemeName = "TabRendererWhidbey"
        '
        'TabPageAdv8
        '
        Me.TabPageAdv8.Image = Nothing
        Me.TabPageAdv8.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv8, "TabPageAdv8")
        Me.TabPageAdv8.Name = "TabPageAdv8"
        Me.TabPageAdv8.ShowCloseButton = True
        Me.TabPageAdv8.ThemesEnabled = False
        '
        'TabPageAdv9
        '
        Me.TabPageAdv9.Image = Nothing
        Me.TabPageAdv9.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv9, "TabPageAdv9")
        Me.TabPageAdv9.Name = "TabPageAdv9"
        Me.TabPageAdv9.ShowCloseButton = True
        Me.TabPageAdv9.ThemesEnabled = False
        '
        'PanelArchivio
        '
        Me.PanelArchivio.BackColor = System.Drawing.Color.White
        Me.PanelArchivio.Controls.Add(Me.SplitContainerARCHIVIO)
        resources.ApplyResources(Me.PanelArchivio, "PanelArchivio")
        Me.PanelArchivio.Name = "PanelArchivio"
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        resources.ApplyResources(Me.Node1, "Node1")
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrasferisciToolStripMenuItem, Me.ToolStripMenuItem1, Me.ImportaStruttureToolStripMenuItem, Me.NuovoToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.RinominaToolStripMenuItem, Me.ToolStripMenuItem2, Me.ContraiTuttoToolStripMenuItem, Me.EspandiTuttoToolStripMenuItem, Me.EspandoSoloLaSelezioneToolStripMenuItem, Me.ToolStripMenuItem3, Me.AssociaAiSerramentiSelezionatiToolStripMenuItem, Me.ToolStripMenuItem4, Me.ElencoCodiciENomiDelleStruttureToolStripMenuItem, Me.RaggruppaToolStripMenuItem, Me.CreaPOnteTermicoFEMToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'TrasferisciToolStripMenuItem
        '
        Me.TrasferisciToolStripMenuItem.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.TrasferisciToolStripMenuItem.Name = "TrasferisciToolStripMenuItem"
        resources.ApplyResources(Me.TrasferisciToolStripMenuItem, "TrasferisciToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ImportaStruttureToolStripMenuItem
        '
        Me.ImportaStruttureToolStripMenuItem.Name = "ImportaStruttureToolStripMenuItem"
        resources.ApplyResources(Me.ImportaStruttureToolStripMenuItem, "ImportaStruttureToolStripMenuItem")
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'DuplicaToolStripMenuItem
        '
        resources.ApplyResources(Me.DuplicaToolStripMenuItem, "DuplicaToolStripMenuItem")
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Image = My.Resources.Resources.errore_n
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ModificaToolStripMenuItem
        '
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        '
        'RinominaToolStripMenuItem
        '
        Me.RinominaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
        Me.RinominaToolStripMenuItem.Name = "RinominaToolStripMenuItem"
        resources.ApplyResources(Me.RinominaToolStripMenuItem, "RinominaToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ContraiTuttoToolStripMenuItem
        '
        Me.ContraiTuttoToolStripMenuItem.Name = "ContraiTuttoToolStripMenuItem"
        resources.ApplyResources(Me.ContraiTuttoToolStripMenuItem, "ContraiTuttoToolStripMenuItem")
        '
        'EspandiTuttoToolStripMenuItem
        '
        Me.EspandiTuttoToolStripMenuItem.Name = "EspandiTuttoToolStripMenuItem"
        resources.ApplyResources(Me.EspandiTuttoToolStripMenuItem, "EspandiTuttoToolStripMenuItem")
        '
        'EspandoSoloLaSelezioneToolStripMenuItem
        '
        Me.EspandoSoloLaSelezioneToolStripMenuItem.Name = "EspandoSoloLaSelezioneToolStripMenuItem"
        resources.ApplyResources(Me.EspandoSoloLaSelezioneToolStripMenuItem, "EspandoSoloLaSelezioneToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'AssociaAiSerramentiSelezionatiToolStripMenuItem
        '
        Me.AssociaAiSerramentiSelezionatiToolStripMenuItem.Name = "AssociaAiSerramentiSelezionatiToolStripMenuItem"
        resources.ApplyResources(Me.AssociaAiSerramentiSelezionatiToolStripMenuItem, "AssociaAiSerramentiSelezionatiToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'ElencoCodiciENomiDelleStruttureToolStripMenuItem
        '
        Me.ElencoCodiciENomiDelleStruttureToolStripMenuItem.Name = "ElencoCodiciENomiDelleStruttureToolStripMenuItem"
        resources.ApplyResources(Me.ElencoCodiciENomiDelleStruttureToolStripMenuItem, "ElencoCodiciENomiDelleStruttureToolStripMenuItem")
        '
        'RaggruppaToolStripMenuItem
        '
        Me.RaggruppaToolStripMenuItem.Name = "RaggruppaToolStripMenuItem"
        resources.ApplyResources(Me.RaggruppaToolStripMenuItem, "RaggruppaToolStripMenuItem")
        '
        'CreaPOnteTermicoFEMToolStripMenuItem
        '
        Me.CreaPOnteTermicoFEMToolStripMenuItem.Name = "CreaPOnteTermicoFEMToolStripMenuItem"
        resources.ApplyResources(Me.CreaPOnteTermicoFEMToolStripMenuItem, "CreaPOnteTermicoFEMToolStripMenuItem")
        '
        'ExpandablePanelArchivio
        '
        Me.ExpandablePanelArchivio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelArchivio.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.ExpandablePanelArchivio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelArchivio.Controls.Add(Me.PanelArchivio)
        Me.ExpandablePanelArchivio.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelArchivio, "ExpandablePanelArchivio")
        Me.ExpandablePanelArchivio.HideControlsWhenCollapsed = True
        Me.ExpandablePanelArchivio.Name = "ExpandablePanelArchivio"
        Me.ExpandablePanelArchivio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelArchivio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelArchivio.Style.GradientAngle = 90
        Me.ExpandablePanelArchivio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelArchivio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelArchivio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelArchivio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelArchivio.TitleStyle.GradientAngle = 90
        '
        'PanelTitolo
        '
        Me.PanelTitolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Controls.Add(Me.Line2)
        Me.PanelTitolo.Controls.Add(Me.Line1)
        Me.PanelTitolo.Controls.Add(Me.LineTitoloV)
        Me.PanelTitolo.Controls.Add(Me.LineTitoloH)
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingLeft = 10
        Me.lblTitolo.PaddingTop = 2
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.White
        Me.Line2.Name = "Line2"
        Me.Line2.VerticalLine = True
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.White
        Me.Line1.Name = "Line1"
        Me.Line1.VerticalLine = True
        '
        'LineTitoloV
        '
        resources.ApplyResources(Me.LineTitoloV, "LineTitoloV")
        Me.LineTitoloV.ForeColor = System.Drawing.Color.White
        Me.LineTitoloV.Name = "LineTitoloV"
        Me.LineTitoloV.VerticalLine = True
        '
        'LineTitoloH
        '
        resources.ApplyResources(Me.LineTitoloH, "LineTitoloH")
        Me.LineTitoloH.ForeColor = System.Drawing.Color.White
        Me.LineTitoloH.Name = "LineTitoloH"
        '
        'PanelStrutture
        '
        Me.PanelStrutture.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.PanelStrutture.Controls.Add(Me.PanelRelazione)
        Me.PanelStrutture.Controls.Add(Me.PanelTitolo)
        Me.PanelStrutture.Controls.Add(Me.PanelCuscino)
        Me.PanelStrutture.Controls.Add(Me.ExpandablePanelArchivio)
        resources.ApplyResources(Me.PanelStrutture, "PanelStrutture")
        Me.PanelStrutture.Name = "PanelStrutture"
        '
        'PanelCuscino
        '
        resources.ApplyResources(Me.PanelCuscino, "PanelCuscino")
        Me.PanelCuscino.Name = "PanelCuscino"
        '
        'ctrSELEZIONE_Strutture
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelStrutture)
        Me.Name = "ctrSELEZIONE_Strutture"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRelazione.ResumeLayout(False)
        Me.SplitContainerRELAZIONE.Panel1.ResumeLayout(False)
        Me.SplitContainerRELAZIONE.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRELAZIONE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRELAZIONE.ResumeLayout(False)
        Me.tblRel.ResumeLayout(False)
        Me.tblRel.PerformLayout()
        Me.ToolStripRight.ResumeLayout(False)
        Me.ToolStripRight.PerformLayout()
        Me.PanelNuovoRel.ResumeLayout(False)
        Me.PanelNuovoRel.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.AdvTree1.PerformLayout()
        Me.PanelRelazioneAggiungi.ResumeLayout(False)
        Me.PanelFloat.ResumeLayout(False)
        CType(Me.trvStruA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.trvStruA.ResumeLayout(False)
        Me.trvStruA.PerformLayout()
        Me.PanelFloatArchivio.ResumeLayout(False)
        Me.SplitContainerARCHIVIO.Panel1.ResumeLayout(False)
        Me.SplitContainerARCHIVIO.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerARCHIVIO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerARCHIVIO.ResumeLayout(False)
        Me.tblArchivio.ResumeLayout(False)
        Me.tblArchivio.PerformLayout()
        Me.ToolStripLeft.ResumeLayout(False)
        Me.ToolStripLeft.PerformLayout()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv2.ResumeLayout(False)
        Me.PanelArchivio.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ExpandablePanelArchivio.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelStrutture.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
