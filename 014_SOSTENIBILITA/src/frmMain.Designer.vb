Partial Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.PanelDisegno_InvolucroExt = New DevComponents.DotNetBar.PanelEx()
        Me.PanelDisegno_Involucro = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDisegna_Parete = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Finestra = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Pavimento = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Soffitto = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_TettoVerde = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Copertura = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Locale = New DevComponents.DotNetBar.ButtonX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDisegna_AggettoV = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Ostacolo = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_AggettoH = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Albero = New DevComponents.DotNetBar.ButtonX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDisegna_Isolamento = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Isolamento_Cappotto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Isolamento_Riflettente = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_PareteVentilata = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Schermature = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Schermature_Persiane = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Schermature_Tapparelle = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Schermature_Frangisole = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Schermature_Veneziane = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Schermature_Avvolgibile = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Schermature_Interna = New DevComponents.DotNetBar.ButtonItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnDisegna_Centrale = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Centrale_PDC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Centrale_PDC_ACS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Centrale_Gas = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Centrale_Biomassa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Centrale_Boiler = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_CampoGeotermico = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_PHV = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_SolareTermico = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Colonnina = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Illuminazione = New DevComponents.DotNetBar.ButtonX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDisegna_Commento = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Immagine = New DevComponents.DotNetBar.ButtonX()
        Me.PanelDisegno_Comandi = New DevComponents.DotNetBar.PanelEx()
        Me.PanelDisegno_Comandi2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDisegna_Elemento = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Grafica = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Snap = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SnapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrigliaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OggettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagneticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineeDegliOggettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisegnoDiSfondoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrtogonaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrizzontaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VeritcaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LivelliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_Modifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Modifica_Copia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Modifica_Taglia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Modifica_Filo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Modifica_Sostituzione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Tutto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Selezione = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Ruota = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Specchia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Su = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Giu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sposta_Orienta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Strumenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Strumenti_Misura = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Strumenti_Guida = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Ruota = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Trasla = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Copia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Specchia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Elimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Sfondo_Allinea = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GrigliaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RighelliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDisegna_3D = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_2D = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Zoom = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Undo = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Redo = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Sfondo = New DevComponents.DotNetBar.ButtonX()
        Me.btnDisegna_Sfondo_DXF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Sfondo_IFC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_Sfondo_Immagine = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDisegna_ScattaFoto = New DevComponents.DotNetBar.ButtonX()
        Me.PanelDisegno_SelezionaStruttura = New DevComponents.DotNetBar.PanelEx()
        Me.btnDisegna_ArchvioStrutture = New DevComponents.DotNetBar.ButtonX()
        Me.Ig1 = New TERMOLOG.IG.IG()
        Me.cmbPannello = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelRightControlli = New System.Windows.Forms.Panel()
        Me.PanelRightControlli_Top = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.lblComboPannello = New System.Windows.Forms.Label()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.btnPannello_Help = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Calcola = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Livelli = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Disegno = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Layers = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Dettagli = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Edificio = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Progetto = New DevComponents.DotNetBar.ButtonX()
        Me.btnPannello_Chiudi = New DevComponents.DotNetBar.ButtonX()
        Me.PanelToolbar1 = New System.Windows.Forms.Panel()
        Me.btnToolbarStampa = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarDocFoto = New DevComponents.DotNetBar.ButtonX()
        Me.buttonStampaRelazione = New DevComponents.DotNetBar.ButtonItem()
        Me.buttonRegole = New DevComponents.DotNetBar.ButtonItem()
        Me.buttonStampaDNSH = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarApri = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbar_File = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarSave_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ApriRecenti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNomeEAvvia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNomeEConverti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ImportaDXF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Importagbxml = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ImportaIFC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PanelDisegno_InvolucroExt.SuspendLayout()
        Me.PanelDisegno_Involucro.SuspendLayout()
        Me.PanelDisegno_Comandi.SuspendLayout()
        Me.PanelDisegno_Comandi2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelDisegno_SelezionaStruttura.SuspendLayout()
        Me.PanelRightControlli.SuspendLayout()
        Me.PanelRightControlli_Top.SuspendLayout()
        Me.TableLayoutPanelLeft.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelToolbar1.SuspendLayout()
        Me.PanelToolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 45)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelDisegno_InvolucroExt)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelDisegno_Comandi)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelDisegno_SelezionaStruttura)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.Ig1)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.cmbPannello)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.PanelRightControlli)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1276, 1019)
        Me.SplitContainerMain.SplitterDistance = 908
        Me.SplitContainerMain.TabIndex = 1
        '
        'PanelDisegno_InvolucroExt
        '
        Me.PanelDisegno_InvolucroExt.AutoSize = True
        Me.PanelDisegno_InvolucroExt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDisegno_InvolucroExt.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelDisegno_InvolucroExt.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.PanelDisegno_InvolucroExt.Controls.Add(Me.PanelDisegno_Involucro)
        Me.PanelDisegno_InvolucroExt.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelDisegno_InvolucroExt.Location = New System.Drawing.Point(338, 115)
        Me.PanelDisegno_InvolucroExt.Name = "PanelDisegno_InvolucroExt"
        Me.PanelDisegno_InvolucroExt.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDisegno_InvolucroExt.Size = New System.Drawing.Size(148, 654)
        Me.PanelDisegno_InvolucroExt.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelDisegno_InvolucroExt.Style.BackColor1.Color = System.Drawing.Color.WhiteSmoke
        Me.PanelDisegno_InvolucroExt.Style.BackColor2.Color = System.Drawing.Color.WhiteSmoke
        Me.PanelDisegno_InvolucroExt.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelDisegno_InvolucroExt.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.PanelDisegno_InvolucroExt.Style.CornerDiameter = 6
        Me.PanelDisegno_InvolucroExt.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelDisegno_InvolucroExt.Style.GradientAngle = 90
        Me.PanelDisegno_InvolucroExt.TabIndex = 22
        Me.PanelDisegno_InvolucroExt.Text = "PanelEx1"
        Me.PanelDisegno_InvolucroExt.Visible = False
        '
        'PanelDisegno_Involucro
        '
        Me.PanelDisegno_Involucro.AutoSize = True
        Me.PanelDisegno_Involucro.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDisegno_Involucro.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDisegno_Involucro.Controls.Add(Me.Label1)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Parete)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Finestra)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Pavimento)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Soffitto)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_TettoVerde)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Copertura)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Locale)
        Me.PanelDisegno_Involucro.Controls.Add(Me.Label2)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_AggettoV)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Ostacolo)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_AggettoH)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Albero)
        Me.PanelDisegno_Involucro.Controls.Add(Me.Label3)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Isolamento)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_PareteVentilata)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Schermature)
        Me.PanelDisegno_Involucro.Controls.Add(Me.Label4)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Centrale)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_CampoGeotermico)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_PHV)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_SolareTermico)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Colonnina)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Illuminazione)
        Me.PanelDisegno_Involucro.Controls.Add(Me.Label5)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Commento)
        Me.PanelDisegno_Involucro.Controls.Add(Me.btnDisegna_Immagine)
        Me.PanelDisegno_Involucro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDisegno_Involucro.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.PanelDisegno_Involucro.Location = New System.Drawing.Point(1, 1)
        Me.PanelDisegno_Involucro.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDisegno_Involucro.Name = "PanelDisegno_Involucro"
        Me.PanelDisegno_Involucro.Size = New System.Drawing.Size(146, 652)
        Me.PanelDisegno_Involucro.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, cmbSOLAREFV)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Disegno"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDisegna_Parete
        '
        Me.btnDisegna_Parete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Parete.AutoSize = True
        Me.btnDisegna_Parete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Parete.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Parete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Parete.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Parete.FocusCuesEnabled = False
        Me.btnDisegna_Parete.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Parete.Image = Global.SOSTENIBILITA.My.Resources.Resources.PARETE
        Me.btnDisegna_Parete.Location = New System.Drawing.Point(0, cmbSOLAREFV)
        Me.btnDisegna_Parete.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Parete.Name = "btnDisegna_Parete"
        Me.btnDisegna_Parete.Size = New System.Drawing.Size(75, 26)
        Me.btnDisegna_Parete.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Parete.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Parete.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Parete.TabIndex = 1
        Me.btnDisegna_Parete.Text = "Parete"
        Me.btnDisegna_Parete.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Parete.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Finestra
        '
        Me.btnDisegna_Finestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Finestra.AutoSize = True
        Me.btnDisegna_Finestra.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Finestra.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Finestra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Finestra.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Finestra.FocusCuesEnabled = False
        Me.btnDisegna_Finestra.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Finestra.Image = Global.SOSTENIBILITA.My.Resources.Resources.FINESTRA
        Me.btnDisegna_Finestra.Location = New System.Drawing.Point(0, 42)
        Me.btnDisegna_Finestra.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Finestra.Name = "btnDisegna_Finestra"
        Me.btnDisegna_Finestra.Size = New System.Drawing.Size(84, 26)
        Me.btnDisegna_Finestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Finestra.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Finestra.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Finestra.TabIndex = 0
        Me.btnDisegna_Finestra.Text = "Finestra"
        Me.btnDisegna_Finestra.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Finestra.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Pavimento
        '
        Me.btnDisegna_Pavimento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Pavimento.AutoSize = True
        Me.btnDisegna_Pavimento.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Pavimento.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Pavimento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Pavimento.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Pavimento.FocusCuesEnabled = False
        Me.btnDisegna_Pavimento.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Pavimento.Image = Global.SOSTENIBILITA.My.Resources.Resources.PAVIMENTO
        Me.btnDisegna_Pavimento.Location = New System.Drawing.Point(0, 68)
        Me.btnDisegna_Pavimento.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Pavimento.Name = "btnDisegna_Pavimento"
        Me.btnDisegna_Pavimento.Size = New System.Drawing.Size(103, 26)
        Me.btnDisegna_Pavimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Pavimento.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Pavimento.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Pavimento.TabIndex = 4
        Me.btnDisegna_Pavimento.Text = "Pavimento"
        Me.btnDisegna_Pavimento.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Pavimento.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Soffitto
        '
        Me.btnDisegna_Soffitto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Soffitto.AutoSize = True
        Me.btnDisegna_Soffitto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Soffitto.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Soffitto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Soffitto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Soffitto.FocusCuesEnabled = False
        Me.btnDisegna_Soffitto.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Soffitto.Image = Global.SOSTENIBILITA.My.Resources.Resources.PAVIMENTO
        Me.btnDisegna_Soffitto.Location = New System.Drawing.Point(0, 94)
        Me.btnDisegna_Soffitto.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Soffitto.Name = "btnDisegna_Soffitto"
        Me.btnDisegna_Soffitto.Size = New System.Drawing.Size(110, 26)
        Me.btnDisegna_Soffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Soffitto.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Soffitto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Soffitto.TabIndex = 3
        Me.btnDisegna_Soffitto.Text = "Tetto piano"
        Me.btnDisegna_Soffitto.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Soffitto.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_TettoVerde
        '
        Me.btnDisegna_TettoVerde.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_TettoVerde.AutoSize = True
        Me.btnDisegna_TettoVerde.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_TettoVerde.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_TettoVerde.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_TettoVerde.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_TettoVerde.FocusCuesEnabled = False
        Me.btnDisegna_TettoVerde.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_TettoVerde.Image = Global.SOSTENIBILITA.My.Resources.Resources.PAVIMENTO
        Me.btnDisegna_TettoVerde.Location = New System.Drawing.Point(0, 120)
        Me.btnDisegna_TettoVerde.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_TettoVerde.Name = "btnDisegna_TettoVerde"
        Me.btnDisegna_TettoVerde.Size = New System.Drawing.Size(111, 26)
        Me.btnDisegna_TettoVerde.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_TettoVerde.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_TettoVerde.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_TettoVerde.TabIndex = 4
        Me.btnDisegna_TettoVerde.Text = "Tetto Verde"
        Me.btnDisegna_TettoVerde.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_TettoVerde.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Copertura
        '
        Me.btnDisegna_Copertura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Copertura.AutoSize = True
        Me.btnDisegna_Copertura.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Copertura.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Copertura.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Copertura.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Copertura.FocusCuesEnabled = False
        Me.btnDisegna_Copertura.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Copertura.Image = Global.SOSTENIBILITA.My.Resources.Resources.COPERTURA
        Me.btnDisegna_Copertura.Location = New System.Drawing.Point(0, 146)
        Me.btnDisegna_Copertura.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Copertura.Name = "btnDisegna_Copertura"
        Me.btnDisegna_Copertura.Size = New System.Drawing.Size(99, 26)
        Me.btnDisegna_Copertura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Copertura.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Copertura.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Copertura.TabIndex = 2
        Me.btnDisegna_Copertura.Text = "Copertura"
        Me.btnDisegna_Copertura.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Copertura.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Locale
        '
        Me.btnDisegna_Locale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Locale.AutoSize = True
        Me.btnDisegna_Locale.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Locale.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Locale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Locale.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Locale.FocusCuesEnabled = False
        Me.btnDisegna_Locale.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Locale.Image = Global.SOSTENIBILITA.My.Resources.Resources.LOCALE
        Me.btnDisegna_Locale.Location = New System.Drawing.Point(0, 172)
        Me.btnDisegna_Locale.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Locale.Name = "btnDisegna_Locale"
        Me.btnDisegna_Locale.Size = New System.Drawing.Size(74, 26)
        Me.btnDisegna_Locale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Locale.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Locale.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Locale.TabIndex = 6
        Me.btnDisegna_Locale.Text = "Locale"
        Me.btnDisegna_Locale.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Locale.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 198)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, cmbSOLAREFV)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Contesto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDisegna_AggettoV
        '
        Me.btnDisegna_AggettoV.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_AggettoV.AutoSize = True
        Me.btnDisegna_AggettoV.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_AggettoV.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_AggettoV.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_AggettoV.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_AggettoV.FocusCuesEnabled = False
        Me.btnDisegna_AggettoV.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_AggettoV.Image = Global.SOSTENIBILITA.My.Resources.Resources.AGGETTO
        Me.btnDisegna_AggettoV.Location = New System.Drawing.Point(0, 214)
        Me.btnDisegna_AggettoV.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_AggettoV.Name = "btnDisegna_AggettoV"
        Me.btnDisegna_AggettoV.Size = New System.Drawing.Size(146, 26)
        Me.btnDisegna_AggettoV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_AggettoV.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_AggettoV.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_AggettoV.TabIndex = cmbIGLIVELLI
        Me.btnDisegna_AggettoV.Text = "Aggetto verticale"
        Me.btnDisegna_AggettoV.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_AggettoV.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Ostacolo
        '
        Me.btnDisegna_Ostacolo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Ostacolo.AutoSize = True
        Me.btnDisegna_Ostacolo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Ostacolo.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Ostacolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Ostacolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Ostacolo.FocusCuesEnabled = False
        Me.btnDisegna_Ostacolo.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Ostacolo.Image = Global.SOSTENIBILITA.My.Resources.Resources.EDIFICIO
        Me.btnDisegna_Ostacolo.Location = New System.Drawing.Point(0, 240)
        Me.btnDisegna_Ostacolo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Ostacolo.Name = "btnDisegna_Ostacolo"
        Me.btnDisegna_Ostacolo.Size = New System.Drawing.Size(80, 26)
        Me.btnDisegna_Ostacolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Ostacolo.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Ostacolo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Ostacolo.TabIndex = cmbIGLAYERS
        Me.btnDisegna_Ostacolo.Text = "Edificio"
        Me.btnDisegna_Ostacolo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Ostacolo.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_AggettoH
        '
        Me.btnDisegna_AggettoH.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_AggettoH.AutoSize = True
        Me.btnDisegna_AggettoH.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_AggettoH.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_AggettoH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_AggettoH.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_AggettoH.FocusCuesEnabled = False
        Me.btnDisegna_AggettoH.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_AggettoH.Image = Global.SOSTENIBILITA.My.Resources.Resources.BALCONE
        Me.btnDisegna_AggettoH.Location = New System.Drawing.Point(0, 266)
        Me.btnDisegna_AggettoH.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_AggettoH.Name = "btnDisegna_AggettoH"
        Me.btnDisegna_AggettoH.Size = New System.Drawing.Size(85, 26)
        Me.btnDisegna_AggettoH.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_AggettoH.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_AggettoH.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_AggettoH.TabIndex = cmbCALCOLO
        Me.btnDisegna_AggettoH.Text = "Balcone"
        Me.btnDisegna_AggettoH.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_AggettoH.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Albero
        '
        Me.btnDisegna_Albero.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Albero.AutoSize = True
        Me.btnDisegna_Albero.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Albero.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Albero.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Albero.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Albero.FocusCuesEnabled = False
        Me.btnDisegna_Albero.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Albero.Image = Global.SOSTENIBILITA.My.Resources.Resources.ALBERO
        Me.btnDisegna_Albero.Location = New System.Drawing.Point(0, 292)
        Me.btnDisegna_Albero.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Albero.Name = "btnDisegna_Albero"
        Me.btnDisegna_Albero.Size = New System.Drawing.Size(76, 26)
        Me.btnDisegna_Albero.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Albero.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Albero.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Albero.TabIndex = cmbIGEDIFICIO
        Me.btnDisegna_Albero.Text = "Albero"
        Me.btnDisegna_Albero.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Albero.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 318)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, cmbSOLAREFV)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Tecnologie involucro"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDisegna_Isolamento
        '
        Me.btnDisegna_Isolamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Isolamento.AutoExpandOnClick = True
        Me.btnDisegna_Isolamento.AutoSize = True
        Me.btnDisegna_Isolamento.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Isolamento.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Isolamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Isolamento.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Isolamento.FocusCuesEnabled = False
        Me.btnDisegna_Isolamento.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Isolamento.Image = Global.SOSTENIBILITA.My.Resources.Resources.ISOLAMENTO
        Me.btnDisegna_Isolamento.Location = New System.Drawing.Point(0, 334)
        Me.btnDisegna_Isolamento.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Isolamento.Name = "btnDisegna_Isolamento"
        Me.btnDisegna_Isolamento.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnDisegna_Isolamento.ShowSubItems = False
        Me.btnDisegna_Isolamento.Size = New System.Drawing.Size(106, 26)
        Me.btnDisegna_Isolamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Isolamento.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegna_Isolamento_Cappotto, Me.btnDisegna_Isolamento_Riflettente})
        Me.btnDisegna_Isolamento.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Isolamento.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Isolamento.TabIndex = 22
        Me.btnDisegna_Isolamento.Text = "Isolamento"
        Me.btnDisegna_Isolamento.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Isolamento.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Isolamento_Cappotto
        '
        Me.btnDisegna_Isolamento_Cappotto.Name = "btnDisegna_Isolamento_Cappotto"
        Me.btnDisegna_Isolamento_Cappotto.Text = "Cappotto"
        '
        'btnDisegna_Isolamento_Riflettente
        '
        Me.btnDisegna_Isolamento_Riflettente.Name = "btnDisegna_Isolamento_Riflettente"
        Me.btnDisegna_Isolamento_Riflettente.Text = "Materiali riflettenti"
        '
        'btnDisegna_PareteVentilata
        '
        Me.btnDisegna_PareteVentilata.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_PareteVentilata.AutoExpandOnClick = True
        Me.btnDisegna_PareteVentilata.AutoSize = True
        Me.btnDisegna_PareteVentilata.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_PareteVentilata.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_PareteVentilata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_PareteVentilata.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_PareteVentilata.FocusCuesEnabled = False
        Me.btnDisegna_PareteVentilata.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_PareteVentilata.Image = Global.SOSTENIBILITA.My.Resources.Resources.PARETE_VENTILATA
        Me.btnDisegna_PareteVentilata.Location = New System.Drawing.Point(0, 360)
        Me.btnDisegna_PareteVentilata.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_PareteVentilata.Name = "btnDisegna_PareteVentilata"
        Me.btnDisegna_PareteVentilata.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnDisegna_PareteVentilata.Size = New System.Drawing.Size(135, 26)
        Me.btnDisegna_PareteVentilata.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_PareteVentilata.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_PareteVentilata.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_PareteVentilata.TabIndex = 29
        Me.btnDisegna_PareteVentilata.Text = "Parete ventilata"
        Me.btnDisegna_PareteVentilata.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_PareteVentilata.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Schermature
        '
        Me.btnDisegna_Schermature.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Schermature.AutoExpandOnClick = True
        Me.btnDisegna_Schermature.AutoSize = True
        Me.btnDisegna_Schermature.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Schermature.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Schermature.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Schermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Schermature.FocusCuesEnabled = False
        Me.btnDisegna_Schermature.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Schermature.Image = Global.SOSTENIBILITA.My.Resources.Resources.SCHERMATURE
        Me.btnDisegna_Schermature.Location = New System.Drawing.Point(0, 386)
        Me.btnDisegna_Schermature.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Schermature.Name = "btnDisegna_Schermature"
        Me.btnDisegna_Schermature.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnDisegna_Schermature.ShowSubItems = False
        Me.btnDisegna_Schermature.Size = New System.Drawing.Size(116, 26)
        Me.btnDisegna_Schermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Schermature.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegna_Schermature_Persiane, Me.btnDisegna_Schermature_Tapparelle, Me.btnDisegna_Schermature_Frangisole, Me.btnDisegna_Schermature_Veneziane, Me.btnDisegna_Schermature_Avvolgibile, Me.btnDisegna_Schermature_Interna})
        Me.btnDisegna_Schermature.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Schermature.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Schermature.TabIndex = 23
        Me.btnDisegna_Schermature.Text = "Schermature"
        Me.btnDisegna_Schermature.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Schermature.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Schermature_Persiane
        '
        Me.btnDisegna_Schermature_Persiane.Name = "btnDisegna_Schermature_Persiane"
        Me.btnDisegna_Schermature_Persiane.Text = "Persiane"
        '
        'btnDisegna_Schermature_Tapparelle
        '
        Me.btnDisegna_Schermature_Tapparelle.Name = "btnDisegna_Schermature_Tapparelle"
        Me.btnDisegna_Schermature_Tapparelle.Text = "Tapparelle"
        '
        'btnDisegna_Schermature_Frangisole
        '
        Me.btnDisegna_Schermature_Frangisole.Name = "btnDisegna_Schermature_Frangisole"
        Me.btnDisegna_Schermature_Frangisole.Text = "Frangisole"
        '
        'btnDisegna_Schermature_Veneziane
        '
        Me.btnDisegna_Schermature_Veneziane.Name = "btnDisegna_Schermature_Veneziane"
        Me.btnDisegna_Schermature_Veneziane.Text = "Tende veneziane"
        '
        'btnDisegna_Schermature_Avvolgibile
        '
        Me.btnDisegna_Schermature_Avvolgibile.Name = "btnDisegna_Schermature_Avvolgibile"
        Me.btnDisegna_Schermature_Avvolgibile.Text = "Tende avvolgibili"
        '
        'btnDisegna_Schermature_Interna
        '
        Me.btnDisegna_Schermature_Interna.Name = "btnDisegna_Schermature_Interna"
        Me.btnDisegna_Schermature_Interna.Text = "Tenda interna"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 412)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, cmbSOLAREFV)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Tecnologie impianto"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDisegna_Centrale
        '
        Me.btnDisegna_Centrale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Centrale.AutoExpandOnClick = True
        Me.btnDisegna_Centrale.AutoSize = True
        Me.btnDisegna_Centrale.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Centrale.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Centrale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Centrale.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Centrale.FocusCuesEnabled = False
        Me.btnDisegna_Centrale.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Centrale.Image = Global.SOSTENIBILITA.My.Resources.Resources.CENTRALI_PDC
        Me.btnDisegna_Centrale.Location = New System.Drawing.Point(0, 428)
        Me.btnDisegna_Centrale.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Centrale.Name = "btnDisegna_Centrale"
        Me.btnDisegna_Centrale.ShowSubItems = False
        Me.btnDisegna_Centrale.Size = New System.Drawing.Size(128, 26)
        Me.btnDisegna_Centrale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Centrale.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegna_Centrale_PDC, Me.btnDisegna_Centrale_PDC_ACS, Me.btnDisegna_Centrale_Gas, Me.btnDisegna_Centrale_Biomassa, Me.btnDisegna_Centrale_Boiler})
        Me.btnDisegna_Centrale.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Centrale.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Centrale.TabIndex = cmbSOLARETH
        Me.btnDisegna_Centrale.Text = "Centrali e PDC"
        Me.btnDisegna_Centrale.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Centrale.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Centrale_PDC
        '
        Me.btnDisegna_Centrale_PDC.Name = "btnDisegna_Centrale_PDC"
        Me.btnDisegna_Centrale_PDC.Text = "Pompe di calore"
        '
        'btnDisegna_Centrale_PDC_ACS
        '
        Me.btnDisegna_Centrale_PDC_ACS.Name = "btnDisegna_Centrale_PDC_ACS"
        Me.btnDisegna_Centrale_PDC_ACS.Text = "Pompe di calore scaldaacqua"
        '
        'btnDisegna_Centrale_Gas
        '
        Me.btnDisegna_Centrale_Gas.Name = "btnDisegna_Centrale_Gas"
        Me.btnDisegna_Centrale_Gas.Text = "Caldaia a gas"
        '
        'btnDisegna_Centrale_Biomassa
        '
        Me.btnDisegna_Centrale_Biomassa.Name = "btnDisegna_Centrale_Biomassa"
        Me.btnDisegna_Centrale_Biomassa.Text = "Caldaia a biomassa"
        '
        'btnDisegna_Centrale_Boiler
        '
        Me.btnDisegna_Centrale_Boiler.Name = "btnDisegna_Centrale_Boiler"
        Me.btnDisegna_Centrale_Boiler.Text = "Boiler elettrico"
        '
        'btnDisegna_CampoGeotermico
        '
        Me.btnDisegna_CampoGeotermico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_CampoGeotermico.AutoExpandOnClick = True
        Me.btnDisegna_CampoGeotermico.AutoSize = True
        Me.btnDisegna_CampoGeotermico.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_CampoGeotermico.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_CampoGeotermico.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_CampoGeotermico.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_CampoGeotermico.FocusCuesEnabled = False
        Me.btnDisegna_CampoGeotermico.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_CampoGeotermico.Image = Global.SOSTENIBILITA.My.Resources.Resources.GEOTERMIA
        Me.btnDisegna_CampoGeotermico.Location = New System.Drawing.Point(0, 454)
        Me.btnDisegna_CampoGeotermico.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_CampoGeotermico.Name = "btnDisegna_CampoGeotermico"
        Me.btnDisegna_CampoGeotermico.Size = New System.Drawing.Size(102, 26)
        Me.btnDisegna_CampoGeotermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_CampoGeotermico.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_CampoGeotermico.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_CampoGeotermico.TabIndex = 5
        Me.btnDisegna_CampoGeotermico.Text = "Geotermia"
        Me.btnDisegna_CampoGeotermico.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_CampoGeotermico.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_PHV
        '
        Me.btnDisegna_PHV.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_PHV.AutoSize = True
        Me.btnDisegna_PHV.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_PHV.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_PHV.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_PHV.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_PHV.FocusCuesEnabled = False
        Me.btnDisegna_PHV.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_PHV.Image = Global.SOSTENIBILITA.My.Resources.Resources.FOTOVOLTAICO
        Me.btnDisegna_PHV.Location = New System.Drawing.Point(0, 480)
        Me.btnDisegna_PHV.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_PHV.Name = "btnDisegna_PHV"
        Me.btnDisegna_PHV.Size = New System.Drawing.Size(114, 26)
        Me.btnDisegna_PHV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_PHV.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_PHV.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_PHV.TabIndex = cmbSOLAREFV
        Me.btnDisegna_PHV.Text = "Fotovoltaico"
        Me.btnDisegna_PHV.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_PHV.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_SolareTermico
        '
        Me.btnDisegna_SolareTermico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_SolareTermico.AutoSize = True
        Me.btnDisegna_SolareTermico.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_SolareTermico.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_SolareTermico.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_SolareTermico.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_SolareTermico.FocusCuesEnabled = False
        Me.btnDisegna_SolareTermico.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_SolareTermico.Image = Global.SOSTENIBILITA.My.Resources.Resources.SOLARE_TERMICO
        Me.btnDisegna_SolareTermico.Location = New System.Drawing.Point(0, 506)
        Me.btnDisegna_SolareTermico.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_SolareTermico.Name = "btnDisegna_SolareTermico"
        Me.btnDisegna_SolareTermico.Size = New System.Drawing.Size(128, 26)
        Me.btnDisegna_SolareTermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_SolareTermico.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_SolareTermico.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_SolareTermico.TabIndex = cmbILLUMINAZIONE
        Me.btnDisegna_SolareTermico.Text = "Solare termico"
        Me.btnDisegna_SolareTermico.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_SolareTermico.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Colonnina
        '
        Me.btnDisegna_Colonnina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Colonnina.AutoSize = True
        Me.btnDisegna_Colonnina.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Colonnina.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Colonnina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Colonnina.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Colonnina.FocusCuesEnabled = False
        Me.btnDisegna_Colonnina.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Colonnina.Image = Global.SOSTENIBILITA.My.Resources.Resources.COLONNINA
        Me.btnDisegna_Colonnina.Location = New System.Drawing.Point(0, 532)
        Me.btnDisegna_Colonnina.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Colonnina.Name = "btnDisegna_Colonnina"
        Me.btnDisegna_Colonnina.Size = New System.Drawing.Size(100, 26)
        Me.btnDisegna_Colonnina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Colonnina.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Colonnina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Colonnina.TabIndex = 30
        Me.btnDisegna_Colonnina.Text = "Colonnina"
        Me.btnDisegna_Colonnina.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Colonnina.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Illuminazione
        '
        Me.btnDisegna_Illuminazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Illuminazione.AutoSize = True
        Me.btnDisegna_Illuminazione.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Illuminazione.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Illuminazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Illuminazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Illuminazione.FocusCuesEnabled = False
        Me.btnDisegna_Illuminazione.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Illuminazione.Image = Global.SOSTENIBILITA.My.Resources.Resources.ILLUMINAZIONE
        Me.btnDisegna_Illuminazione.Location = New System.Drawing.Point(0, 558)
        Me.btnDisegna_Illuminazione.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Illuminazione.Name = "btnDisegna_Illuminazione"
        Me.btnDisegna_Illuminazione.Size = New System.Drawing.Size(120, 26)
        Me.btnDisegna_Illuminazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Illuminazione.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Illuminazione.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Illuminazione.TabIndex = 31
        Me.btnDisegna_Illuminazione.Text = "Illuminazione"
        Me.btnDisegna_Illuminazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Illuminazione.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(0, 584)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, cmbSOLAREFV)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Strumenti"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDisegna_Commento
        '
        Me.btnDisegna_Commento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Commento.AutoSize = True
        Me.btnDisegna_Commento.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Commento.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Commento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Commento.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Commento.FocusCuesEnabled = False
        Me.btnDisegna_Commento.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Commento.Image = Global.SOSTENIBILITA.My.Resources.Resources.COMMENTO
        Me.btnDisegna_Commento.Location = New System.Drawing.Point(0, 600)
        Me.btnDisegna_Commento.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Commento.Name = "btnDisegna_Commento"
        Me.btnDisegna_Commento.Size = New System.Drawing.Size(107, 26)
        Me.btnDisegna_Commento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Commento.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Commento.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Commento.TabIndex = cmbCOMMENTO
        Me.btnDisegna_Commento.Text = "Commento"
        Me.btnDisegna_Commento.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Commento.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'btnDisegna_Immagine
        '
        Me.btnDisegna_Immagine.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Immagine.AutoSize = True
        Me.btnDisegna_Immagine.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisegna_Immagine.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Immagine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Immagine.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Immagine.FocusCuesEnabled = False
        Me.btnDisegna_Immagine.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDisegna_Immagine.Image = Global.SOSTENIBILITA.My.Resources.Resources.sfondo
        Me.btnDisegna_Immagine.Location = New System.Drawing.Point(0, 626)
        Me.btnDisegna_Immagine.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisegna_Immagine.Name = "btnDisegna_Immagine"
        Me.btnDisegna_Immagine.Size = New System.Drawing.Size(99, 26)
        Me.btnDisegna_Immagine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Immagine.SymbolColor = System.Drawing.Color.Black
        Me.btnDisegna_Immagine.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Immagine.TabIndex = cmbIMMAGINE
        Me.btnDisegna_Immagine.Text = "Immagine"
        Me.btnDisegna_Immagine.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnDisegna_Immagine.TextColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        '
        'PanelDisegno_Comandi
        '
        Me.PanelDisegno_Comandi.CanvasColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_Comandi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.PanelDisegno_Comandi.Controls.Add(Me.PanelDisegno_Comandi2)
        Me.PanelDisegno_Comandi.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelDisegno_Comandi.Location = New System.Drawing.Point(6, 206)
        Me.PanelDisegno_Comandi.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDisegno_Comandi.Name = "PanelDisegno_Comandi"
        Me.PanelDisegno_Comandi.Padding = New System.Windows.Forms.Padding(2, 8, 0, 0)
        Me.PanelDisegno_Comandi.Size = New System.Drawing.Size(88, 379)
        Me.PanelDisegno_Comandi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelDisegno_Comandi.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_Comandi.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_Comandi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelDisegno_Comandi.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_Comandi.Style.CornerDiameter = 6
        Me.PanelDisegno_Comandi.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelDisegno_Comandi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelDisegno_Comandi.Style.GradientAngle = 90
        Me.PanelDisegno_Comandi.TabIndex = cmbSOLARETH
        Me.PanelDisegno_Comandi.Visible = False
        '
        'PanelDisegno_Comandi2
        '
        Me.PanelDisegno_Comandi2.AutoSize = True
        Me.PanelDisegno_Comandi2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelDisegno_Comandi2.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Elemento)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Grafica)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Snap)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_3D)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_2D)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Zoom)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Undo)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Redo)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_Sfondo)
        Me.PanelDisegno_Comandi2.Controls.Add(Me.btnDisegna_ScattaFoto)
        Me.PanelDisegno_Comandi2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDisegno_Comandi2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.PanelDisegno_Comandi2.Location = New System.Drawing.Point(2, 8)
        Me.PanelDisegno_Comandi2.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDisegno_Comandi2.Name = "PanelDisegno_Comandi2"
        Me.PanelDisegno_Comandi2.Size = New System.Drawing.Size(86, 363)
        Me.PanelDisegno_Comandi2.TabIndex = 1
        Me.PanelDisegno_Comandi2.WrapContents = False
        '
        'btnDisegna_Elemento
        '
        Me.btnDisegna_Elemento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Elemento.AutoCheckOnClick = True
        Me.btnDisegna_Elemento.AutoSize = True
        Me.btnDisegna_Elemento.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Elemento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Elemento.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Elemento.FocusCuesEnabled = False
        Me.btnDisegna_Elemento.Image = Global.SOSTENIBILITA.My.Resources.Resources.pen_solid
        Me.btnDisegna_Elemento.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDisegna_Elemento.Location = New System.Drawing.Point(3, 3)
        Me.btnDisegna_Elemento.Name = "btnDisegna_Elemento"
        Me.btnDisegna_Elemento.Text = "Elemento"
        Me.btnDisegna_Elemento.Size = New System.Drawing.Size(40, 31)
        Me.btnDisegna_Elemento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Elemento.TabIndex = 1
        '
        'btnDisegna_Grafica
        '
        Me.btnDisegna_Grafica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Grafica.AutoCheckOnClick = True
        Me.btnDisegna_Grafica.AutoSize = True
        Me.btnDisegna_Grafica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Grafica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Grafica.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Grafica.FocusCuesEnabled = False
        Me.btnDisegna_Grafica.Image = Global.SOSTENIBILITA.My.Resources.Resources.palette_solid
        Me.btnDisegna_Grafica.Location = New System.Drawing.Point(3, 40)
        Me.btnDisegna_Grafica.Name = "btnDisegna_Grafica"
        Me.btnDisegna_Grafica.Text = "Grafica"
        Me.btnDisegna_Grafica.Size = New System.Drawing.Size(40, 31)
        Me.btnDisegna_Grafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Grafica.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Grafica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Grafica.TabIndex = cmbIGLAYERS
        '
        'btnDisegna_Snap
        '
        Me.btnDisegna_Snap.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Snap.AutoSize = True
        Me.btnDisegna_Snap.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Snap.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnDisegna_Snap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Snap.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Snap.FocusCuesEnabled = False
        Me.btnDisegna_Snap.Image = Global.SOSTENIBILITA.My.Resources.Resources.magnet_solid
        Me.btnDisegna_Snap.Location = New System.Drawing.Point(3, 77)
        Me.btnDisegna_Snap.Name = "btnDisegna_Snap"
        Me.btnDisegna_Snap.Text = "Snap"
        Me.btnDisegna_Snap.Size = New System.Drawing.Size(40, 31)
        Me.btnDisegna_Snap.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Snap.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Snap.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Snap.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SnapToolStripMenuItem, Me.ToolStripMenuItem3, Me.LayersToolStripMenuItem, Me.LivelliToolStripMenuItem, Me.ToolStripMenuItem1, Me.mnu_Modifica, Me.mnu_Sposta, Me.mnu_Strumenti, Me.mnu_Sfondo, Me.ToolStripSeparator1, Me.GrigliaToolStripMenuItem, Me.RighelliToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 238)
        '
        'SnapToolStripMenuItem
        '
        Me.SnapToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GrigliaToolStripMenuItem1, Me.OggettiToolStripMenuItem, Me.MagneticoToolStripMenuItem, Me.LineeDegliOggettiToolStripMenuItem, Me.DisegnoDiSfondoToolStripMenuItem, Me.OrtogonaleToolStripMenuItem, Me.GuideToolStripMenuItem, Me.OrizzontaleToolStripMenuItem, Me.VeritcaleToolStripMenuItem, Me.ToolStripMenuItem2, Me.OpzioniToolStripMenuItem})
        Me.SnapToolStripMenuItem.Name = "SnapToolStripMenuItem"
        Me.SnapToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.SnapToolStripMenuItem.Text = "Snap"
        Me.SnapToolStripMenuItem.Visible = False
        '
        'GrigliaToolStripMenuItem1
        '
        Me.GrigliaToolStripMenuItem1.Name = "GrigliaToolStripMenuItem1"
        Me.GrigliaToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.GrigliaToolStripMenuItem1.Size = New System.Drawing.Size(252, 24)
        Me.GrigliaToolStripMenuItem1.Text = "Griglia"
        '
        'OggettiToolStripMenuItem
        '
        Me.OggettiToolStripMenuItem.Name = "OggettiToolStripMenuItem"
        Me.OggettiToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.OggettiToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.OggettiToolStripMenuItem.Text = "Oggetti"
        '
        'MagneticoToolStripMenuItem
        '
        Me.MagneticoToolStripMenuItem.Name = "MagneticoToolStripMenuItem"
        Me.MagneticoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.MagneticoToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.MagneticoToolStripMenuItem.Text = "Magnetico"
        '
        'LineeDegliOggettiToolStripMenuItem
        '
        Me.LineeDegliOggettiToolStripMenuItem.Name = "LineeDegliOggettiToolStripMenuItem"
        Me.LineeDegliOggettiToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.LineeDegliOggettiToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.LineeDegliOggettiToolStripMenuItem.Text = "Linee degli oggetti"
        '
        'DisegnoDiSfondoToolStripMenuItem
        '
        Me.DisegnoDiSfondoToolStripMenuItem.Name = "DisegnoDiSfondoToolStripMenuItem"
        Me.DisegnoDiSfondoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.DisegnoDiSfondoToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.DisegnoDiSfondoToolStripMenuItem.Text = "Disegno di sfondo"
        '
        'OrtogonaleToolStripMenuItem
        '
        Me.OrtogonaleToolStripMenuItem.Name = "OrtogonaleToolStripMenuItem"
        Me.OrtogonaleToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.OrtogonaleToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.OrtogonaleToolStripMenuItem.Text = "Ortogonale"
        '
        'GuideToolStripMenuItem
        '
        Me.GuideToolStripMenuItem.Name = "GuideToolStripMenuItem"
        Me.GuideToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.GuideToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.GuideToolStripMenuItem.Text = "Guide"
        '
        'OrizzontaleToolStripMenuItem
        '
        Me.OrizzontaleToolStripMenuItem.Name = "OrizzontaleToolStripMenuItem"
        Me.OrizzontaleToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.OrizzontaleToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.OrizzontaleToolStripMenuItem.Text = "Orizzontale"
        '
        'VeritcaleToolStripMenuItem
        '
        Me.VeritcaleToolStripMenuItem.Name = "VeritcaleToolStripMenuItem"
        Me.VeritcaleToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.VeritcaleToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.VeritcaleToolStripMenuItem.Text = "Verticale"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(249, 6)
        '
        'OpzioniToolStripMenuItem
        '
        Me.OpzioniToolStripMenuItem.Name = "OpzioniToolStripMenuItem"
        Me.OpzioniToolStripMenuItem.Size = New System.Drawing.Size(252, 24)
        Me.OpzioniToolStripMenuItem.Text = "Opzioni"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(135, 6)
        Me.ToolStripMenuItem3.Visible = False
        '
        'LayersToolStripMenuItem
        '
        Me.LayersToolStripMenuItem.Name = "LayersToolStripMenuItem"
        Me.LayersToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.LayersToolStripMenuItem.Text = "Layers"
        Me.LayersToolStripMenuItem.Visible = False
        '
        'LivelliToolStripMenuItem
        '
        Me.LivelliToolStripMenuItem.Name = "LivelliToolStripMenuItem"
        Me.LivelliToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.LivelliToolStripMenuItem.Text = "Livelli"
        Me.LivelliToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'mnu_Modifica
        '
        Me.mnu_Modifica.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Modifica_Copia, Me.mnu_Modifica_Taglia, Me.mnu_Modifica_Filo, Me.mnu_Modifica_Sostituzione})
        Me.mnu_Modifica.Name = "mnu_Modifica"
        Me.mnu_Modifica.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Modifica.Text = "Modifica"
        '
        'mnu_Modifica_Copia
        '
        Me.mnu_Modifica_Copia.Name = "mnu_Modifica_Copia"
        Me.mnu_Modifica_Copia.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Modifica_Copia.Text = "Copia"
        '
        'mnu_Modifica_Taglia
        '
        Me.mnu_Modifica_Taglia.Name = "mnu_Modifica_Taglia"
        Me.mnu_Modifica_Taglia.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Modifica_Taglia.Text = "Taglia"
        '
        'mnu_Modifica_Filo
        '
        Me.mnu_Modifica_Filo.Name = "mnu_Modifica_Filo"
        Me.mnu_Modifica_Filo.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Modifica_Filo.Text = "Filo"
        Me.mnu_Modifica_Filo.Visible = False
        '
        'mnu_Modifica_Sostituzione
        '
        Me.mnu_Modifica_Sostituzione.Name = "mnu_Modifica_Sostituzione"
        Me.mnu_Modifica_Sostituzione.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Modifica_Sostituzione.Text = "Sostituisci"
        Me.mnu_Modifica_Sostituzione.Visible = False
        '
        'mnu_Sposta
        '
        Me.mnu_Sposta.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Sposta_Tutto, Me.mnu_Sposta_Selezione, Me.mnu_Sposta_Ruota, Me.mnu_Sposta_Specchia, Me.mnu_Sposta_Su, Me.mnu_Sposta_Giu, Me.mnu_Sposta_Orienta})
        Me.mnu_Sposta.Name = "mnu_Sposta"
        Me.mnu_Sposta.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Sposta.Text = "Sposta"
        '
        'mnu_Sposta_Tutto
        '
        Me.mnu_Sposta_Tutto.Name = "mnu_Sposta_Tutto"
        Me.mnu_Sposta_Tutto.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Tutto.Text = "Tutto"
        '
        'mnu_Sposta_Selezione
        '
        Me.mnu_Sposta_Selezione.Name = "mnu_Sposta_Selezione"
        Me.mnu_Sposta_Selezione.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Selezione.Text = "Selezione"
        '
        'mnu_Sposta_Ruota
        '
        Me.mnu_Sposta_Ruota.Name = "mnu_Sposta_Ruota"
        Me.mnu_Sposta_Ruota.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Ruota.Text = "Ruota"
        '
        'mnu_Sposta_Specchia
        '
        Me.mnu_Sposta_Specchia.Name = "mnu_Sposta_Specchia"
        Me.mnu_Sposta_Specchia.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Specchia.Text = "Specchia"
        '
        'mnu_Sposta_Su
        '
        Me.mnu_Sposta_Su.Name = "mnu_Sposta_Su"
        Me.mnu_Sposta_Su.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Su.Text = "Livello superiore"
        '
        'mnu_Sposta_Giu
        '
        Me.mnu_Sposta_Giu.Name = "mnu_Sposta_Giu"
        Me.mnu_Sposta_Giu.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Giu.Text = "Livello inferiore"
        '
        'mnu_Sposta_Orienta
        '
        Me.mnu_Sposta_Orienta.Name = "mnu_Sposta_Orienta"
        Me.mnu_Sposta_Orienta.Size = New System.Drawing.Size(186, 24)
        Me.mnu_Sposta_Orienta.Text = "Orienta il disegno"
        '
        'mnu_Strumenti
        '
        Me.mnu_Strumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Strumenti_Misura, Me.mnu_Strumenti_Guida})
        Me.mnu_Strumenti.Name = "mnu_Strumenti"
        Me.mnu_Strumenti.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Strumenti.Text = "Strumenti"
        '
        'mnu_Strumenti_Misura
        '
        Me.mnu_Strumenti_Misura.Name = "mnu_Strumenti_Misura"
        Me.mnu_Strumenti_Misura.Size = New System.Drawing.Size(227, 24)
        Me.mnu_Strumenti_Misura.Text = "Misura lunghezza o area"
        '
        'mnu_Strumenti_Guida
        '
        Me.mnu_Strumenti_Guida.Name = "mnu_Strumenti_Guida"
        Me.mnu_Strumenti_Guida.Size = New System.Drawing.Size(227, 24)
        Me.mnu_Strumenti_Guida.Text = "Inserisci una guida"
        '
        'mnu_Sfondo
        '
        Me.mnu_Sfondo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Sfondo_Ruota, Me.mnu_Sfondo_Trasla, Me.mnu_Sfondo_Copia, Me.mnu_Sfondo_Specchia, Me.mnu_Sfondo_Elimina, Me.mnu_Sfondo_Allinea})
        Me.mnu_Sfondo.Name = "mnu_Sfondo"
        Me.mnu_Sfondo.Size = New System.Drawing.Size(138, 24)
        Me.mnu_Sfondo.Text = "Sfondo"
        '
        'mnu_Sfondo_Ruota
        '
        Me.mnu_Sfondo_Ruota.Name = "mnu_Sfondo_Ruota"
        Me.mnu_Sfondo_Ruota.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Ruota.Text = "Ruota"
        '
        'mnu_Sfondo_Trasla
        '
        Me.mnu_Sfondo_Trasla.Name = "mnu_Sfondo_Trasla"
        Me.mnu_Sfondo_Trasla.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Trasla.Text = "Trasla"
        '
        'mnu_Sfondo_Copia
        '
        Me.mnu_Sfondo_Copia.Name = "mnu_Sfondo_Copia"
        Me.mnu_Sfondo_Copia.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Copia.Text = "Copia"
        '
        'mnu_Sfondo_Specchia
        '
        Me.mnu_Sfondo_Specchia.Name = "mnu_Sfondo_Specchia"
        Me.mnu_Sfondo_Specchia.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Specchia.Text = "Specchia"
        '
        'mnu_Sfondo_Elimina
        '
        Me.mnu_Sfondo_Elimina.Name = "mnu_Sfondo_Elimina"
        Me.mnu_Sfondo_Elimina.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Elimina.Text = "Elimina"
        '
        'mnu_Sfondo_Allinea
        '
        Me.mnu_Sfondo_Allinea.Name = "mnu_Sfondo_Allinea"
        Me.mnu_Sfondo_Allinea.Size = New System.Drawing.Size(130, 24)
        Me.mnu_Sfondo_Allinea.Text = "Allinea"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(135, 6)
        '
        'GrigliaToolStripMenuItem
        '
        Me.GrigliaToolStripMenuItem.CheckOnClick = True
        Me.GrigliaToolStripMenuItem.Name = "GrigliaToolStripMenuItem"
        Me.GrigliaToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.GrigliaToolStripMenuItem.Text = "Griglia"
        '
        'RighelliToolStripMenuItem
        '
        Me.RighelliToolStripMenuItem.CheckOnClick = True
        Me.RighelliToolStripMenuItem.Name = "RighelliToolStripMenuItem"
        Me.RighelliToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.RighelliToolStripMenuItem.Text = "Righelli"
        '
        'btnDisegna_3D
        '
        Me.btnDisegna_3D.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_3D.AutoSize = True
        Me.btnDisegna_3D.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_3D.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_3D.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_3D.FocusCuesEnabled = False
        Me.btnDisegna_3D.Image = Global.SOSTENIBILITA.My.Resources.Resources.cube_solid
        Me.btnDisegna_3D.Location = New System.Drawing.Point(3, 114)
        Me.btnDisegna_3D.Name = "btnDisegna_3D"
        Me.btnDisegna_3D.Text = "3D"
        Me.btnDisegna_3D.Size = New System.Drawing.Size(40, 32)
        Me.btnDisegna_3D.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_3D.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_3D.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_3D.TabIndex = 2
        '
        'btnDisegna_2D
        '
        Me.btnDisegna_2D.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_2D.AutoSize = True
        Me.btnDisegna_2D.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_2D.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_2D.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_2D.FocusCuesEnabled = False
        Me.btnDisegna_2D.Image = Global.SOSTENIBILITA.My.Resources.Resources._2d
        Me.btnDisegna_2D.Location = New System.Drawing.Point(3, 152)
        Me.btnDisegna_2D.Name = "btnDisegna_2D"
        Me.btnDisegna_2D.Text = "2D"
        Me.btnDisegna_2D.Size = New System.Drawing.Size(40, 32)
        Me.btnDisegna_2D.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_2D.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_2D.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_2D.TabIndex = cmbSOLAREFV
        '
        'btnDisegna_Zoom
        '
        Me.btnDisegna_Zoom.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Zoom.AutoSize = True
        Me.btnDisegna_Zoom.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Zoom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Zoom.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Zoom.FocusCuesEnabled = False
        Me.btnDisegna_Zoom.Image = Global.SOSTENIBILITA.My.Resources.Resources.magnifying_glass_solid
        Me.btnDisegna_Zoom.Location = New System.Drawing.Point(3, 190)
        Me.btnDisegna_Zoom.Name = "btnDisegna_Zoom"
        Me.btnDisegna_Zoom.Text = "Zoom"
        Me.btnDisegna_Zoom.Size = New System.Drawing.Size(40, 31)
        Me.btnDisegna_Zoom.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Zoom.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Zoom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Zoom.TabIndex = 3
        '
        'btnDisegna_Undo
        '
        Me.btnDisegna_Undo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Undo.AutoSize = True
        Me.btnDisegna_Undo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Undo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Undo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Undo.FocusCuesEnabled = False
        Me.btnDisegna_Undo.Image = Global.SOSTENIBILITA.My.Resources.Resources.undo
        Me.btnDisegna_Undo.Location = New System.Drawing.Point(3, 227)
        Me.btnDisegna_Undo.Name = "btnDisegna_Undo"
        Me.btnDisegna_Undo.Text = "Annulla"
        Me.btnDisegna_Undo.Size = New System.Drawing.Size(40, 28)
        Me.btnDisegna_Undo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Undo.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Undo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Undo.TabIndex = cmbCENTRALE
        '
        'btnDisegna_Redo
        '
        Me.btnDisegna_Redo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Redo.AutoSize = True
        Me.btnDisegna_Redo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Redo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Redo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Redo.FocusCuesEnabled = False
        Me.btnDisegna_Redo.Image = Global.SOSTENIBILITA.My.Resources.Resources.redo
        Me.btnDisegna_Redo.Location = New System.Drawing.Point(3, 261)
        Me.btnDisegna_Redo.Name = "btnDisegna_Redo"
        Me.btnDisegna_Redo.Text = "Ripeti"
        Me.btnDisegna_Redo.Size = New System.Drawing.Size(40, 28)
        Me.btnDisegna_Redo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Redo.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Redo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Redo.TabIndex = cmbIGLIVELLI
        '
        'btnDisegna_Sfondo
        '
        Me.btnDisegna_Sfondo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_Sfondo.AutoExpandOnClick = True
        Me.btnDisegna_Sfondo.AutoSize = True
        Me.btnDisegna_Sfondo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_Sfondo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_Sfondo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_Sfondo.FocusCuesEnabled = False
        Me.btnDisegna_Sfondo.Image = Global.SOSTENIBILITA.My.Resources.Resources.image_regular
        Me.btnDisegna_Sfondo.Location = New System.Drawing.Point(3, 295)
        Me.btnDisegna_Sfondo.Name = "btnDisegna_Sfondo"
        Me.btnDisegna_Sfondo.Text = "Sfondo"
        Me.btnDisegna_Sfondo.PopupSide = DevComponents.DotNetBar.ePopupSide.Right
        Me.btnDisegna_Sfondo.ShowSubItems = False
        Me.btnDisegna_Sfondo.Size = New System.Drawing.Size(40, 28)
        Me.btnDisegna_Sfondo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_Sfondo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDisegna_Sfondo_DXF, Me.btnDisegna_Sfondo_IFC, Me.btnDisegna_Sfondo_Immagine})
        Me.btnDisegna_Sfondo.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_Sfondo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_Sfondo.TabIndex = cmbCALCOLO
        '
        'btnDisegna_Sfondo_DXF
        '
        Me.btnDisegna_Sfondo_DXF.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Sfondo_DXF.Name = "btnDisegna_Sfondo_DXF"
        Me.btnDisegna_Sfondo_DXF.Text = "Importa un disegno DWG o DXF come sfondo"
        '
        'btnDisegna_Sfondo_IFC
        '
        Me.btnDisegna_Sfondo_IFC.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Sfondo_IFC.Name = "btnDisegna_Sfondo_IFC"
        Me.btnDisegna_Sfondo_IFC.Text = "Importa un disegno IFC come sfondo"
        '
        'btnDisegna_Sfondo_Immagine
        '
        Me.btnDisegna_Sfondo_Immagine.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_Sfondo_Immagine.Name = "btnDisegna_Sfondo_Immagine"
        Me.btnDisegna_Sfondo_Immagine.Text = "Importa un'immagine come sfondo"
        '
        'btnDisegna_ScattaFoto
        '
        Me.btnDisegna_ScattaFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_ScattaFoto.AutoSize = True
        Me.btnDisegna_ScattaFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDisegna_ScattaFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_ScattaFoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDisegna_ScattaFoto.FocusCuesEnabled = False
        Me.btnDisegna_ScattaFoto.Image = Global.SOSTENIBILITA.My.Resources.Resources.cattura
        Me.btnDisegna_ScattaFoto.Location = New System.Drawing.Point(3, 329)
        Me.btnDisegna_ScattaFoto.Name = "btnDisegna_ScattaFoto"
        Me.btnDisegna_ScattaFoto.Text = "Foto"
        Me.btnDisegna_ScattaFoto.Size = New System.Drawing.Size(40, 31)
        Me.btnDisegna_ScattaFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_ScattaFoto.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_ScattaFoto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_ScattaFoto.TabIndex = cmbSOLARETH
        '
        'PanelDisegno_SelezionaStruttura
        '
        Me.PanelDisegno_SelezionaStruttura.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PanelDisegno_SelezionaStruttura.CanvasColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_SelezionaStruttura.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.PanelDisegno_SelezionaStruttura.Controls.Add(Me.btnDisegna_ArchvioStrutture)
        Me.PanelDisegno_SelezionaStruttura.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelDisegno_SelezionaStruttura.Enabled = False
        Me.PanelDisegno_SelezionaStruttura.Location = New System.Drawing.Point(369, 733)
        Me.PanelDisegno_SelezionaStruttura.Name = "PanelDisegno_SelezionaStruttura"
        Me.PanelDisegno_SelezionaStruttura.Size = New System.Drawing.Size(536, 32)
        Me.PanelDisegno_SelezionaStruttura.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelDisegno_SelezionaStruttura.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_SelezionaStruttura.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_SelezionaStruttura.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelDisegno_SelezionaStruttura.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelDisegno_SelezionaStruttura.Style.CornerDiameter = 6
        Me.PanelDisegno_SelezionaStruttura.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelDisegno_SelezionaStruttura.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelDisegno_SelezionaStruttura.Style.GradientAngle = 90
        Me.PanelDisegno_SelezionaStruttura.TabIndex = 7
        Me.PanelDisegno_SelezionaStruttura.Visible = False
        '
        'btnDisegna_ArchvioStrutture
        '
        Me.btnDisegna_ArchvioStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDisegna_ArchvioStrutture.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnDisegna_ArchvioStrutture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDisegna_ArchvioStrutture.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDisegna_ArchvioStrutture.Enabled = False
        Me.btnDisegna_ArchvioStrutture.FocusCuesEnabled = False
        Me.btnDisegna_ArchvioStrutture.Location = New System.Drawing.Point(0, 0)
        Me.btnDisegna_ArchvioStrutture.Name = "btnDisegna_ArchvioStrutture"
        Me.btnDisegna_ArchvioStrutture.Text = "Strutture"
        Me.btnDisegna_ArchvioStrutture.Size = New System.Drawing.Size(33, 32)
        Me.btnDisegna_ArchvioStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDisegna_ArchvioStrutture.Symbol = "57390"
        Me.btnDisegna_ArchvioStrutture.SymbolColor = System.Drawing.Color.White
        Me.btnDisegna_ArchvioStrutture.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDisegna_ArchvioStrutture.SymbolSize = 16.0!
        Me.btnDisegna_ArchvioStrutture.TabIndex = 4
        Me.btnDisegna_ArchvioStrutture.Visible = False
        '
        'Ig1
        '
        Me.Ig1.apertureGBXML = Nothing
        Me.Ig1.BackColor = System.Drawing.Color.White
        Me.Ig1.btnInvolucro_3D_Checked = False
        Me.Ig1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ig1.EsecutivoPannelli = False
        Me.Ig1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ig1.idDBSelezionato = 0
        Me.Ig1.InputSpessoreStruttura = 0!
        Me.Ig1.InputVersoStruttura = "Esterno"
        Me.Ig1.Location = New System.Drawing.Point(0, 0)
        Me.Ig1.Modificato = False
        Me.Ig1.MostraSconnessi = False
        Me.Ig1.Name = "Ig1"
        Me.Ig1.OttimizzaPerImpianti = False
        Me.Ig1.p_idLivelloCorrente = -1
        Me.Ig1.pDizInter = Nothing
        Me.Ig1.pEsci = False
        Me.Ig1.pEsciPerValori = False
        Me.Ig1.pInputAreaFinestra = 0!
        Me.Ig1.pInputBfinestra = 0!
        Me.Ig1.pInputFinestraNonRettangolare = False
        Me.Ig1.pInputHfinestra = 0!
        Me.Ig1.pInputIDStruttura = 0
        Me.Ig1.pInputTabellaDB = Nothing
        Me.Ig1.pInputTrasmittanza = 0!
        Me.Ig1.ProfPannello = 0.0R
        Me.Ig1.progettoCorrente = Nothing
        Me.Ig1.Size = New System.Drawing.Size(908, 1019)
        Me.Ig1.StopRedraw = False
        Me.Ig1.TabIndex = 0
        Me.Ig1.Visible = False
        '
        'cmbPannello
        '
        Me.cmbPannello.DisplayMember = "Text"
        Me.cmbPannello.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPannello.DropDownHeight = 250
        Me.cmbPannello.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPannello.EnablePopupResize = False
        Me.cmbPannello.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPannello.ForeColor = System.Drawing.Color.Black
        Me.cmbPannello.FormattingEnabled = True
        Me.cmbPannello.IntegralHeight = False
        Me.cmbPannello.ItemHeight = 23
        Me.cmbPannello.Location = New System.Drawing.Point(cmbILLUMINAZIONE, 27)
        Me.cmbPannello.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.cmbPannello.Name = "cmbPannello"
        Me.cmbPannello.Size = New System.Drawing.Size(323, 29)
        Me.cmbPannello.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbPannello.TabIndex = 0
        Me.cmbPannello.Visible = False
        '
        'PanelRightControlli
        '
        Me.PanelRightControlli.BackColor = System.Drawing.Color.Silver
        Me.PanelRightControlli.Controls.Add(Me.PanelRightControlli_Top)
        Me.PanelRightControlli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRightControlli.Location = New System.Drawing.Point(0, 0)
        Me.PanelRightControlli.Name = "PanelRightControlli"
        Me.PanelRightControlli.Size = New System.Drawing.Size(364, 1019)
        Me.PanelRightControlli.TabIndex = 1
        '
        'PanelRightControlli_Top
        '
        Me.PanelRightControlli_Top.AutoSize = True
        Me.PanelRightControlli_Top.Controls.Add(Me.TableLayoutPanelLeft)
        Me.PanelRightControlli_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRightControlli_Top.Location = New System.Drawing.Point(0, 0)
        Me.PanelRightControlli_Top.Name = "PanelRightControlli_Top"
        Me.PanelRightControlli_Top.Size = New System.Drawing.Size(364, 27)
        Me.PanelRightControlli_Top.TabIndex = 0
        '
        'TableLayoutPanelLeft
        '
        Me.TableLayoutPanelLeft.AutoSize = True
        Me.TableLayoutPanelLeft.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelLeft.ColumnCount = 4
        Me.TableLayoutPanelLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanelLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelLeft.Controls.Add(Me.lblComboPannello, 1, 0)
        Me.TableLayoutPanelLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelLeft.Name = "TableLayoutPanelLeft"
        Me.TableLayoutPanelLeft.RowCount = 1
        Me.TableLayoutPanelLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelLeft.Size = New System.Drawing.Size(364, 27)
        Me.TableLayoutPanelLeft.TabIndex = 4
        '
        'lblComboPannello
        '
        Me.lblComboPannello.AutoSize = True
        Me.lblComboPannello.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComboPannello.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblComboPannello.Location = New System.Drawing.Point(cmbILLUMINAZIONE, 3)
        Me.lblComboPannello.Margin = New System.Windows.Forms.Padding(3)
        Me.lblComboPannello.Name = "lblComboPannello"
        Me.lblComboPannello.Size = New System.Drawing.Size(323, cmbIMMAGINE)
        Me.lblComboPannello.TabIndex = 1
        Me.lblComboPannello.Text = "Edificio"
        Me.lblComboPannello.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelRight
        '
        Me.PanelRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.PanelRight.Controls.Add(Me.btnPannello_Help)
        Me.PanelRight.Controls.Add(Me.btnPannello_Calcola)
        Me.PanelRight.Controls.Add(Me.btnPannello_Livelli)
        Me.PanelRight.Controls.Add(Me.btnPannello_Disegno)
        Me.PanelRight.Controls.Add(Me.btnPannello_Layers)
        Me.PanelRight.Controls.Add(Me.btnPannello_Dettagli)
        Me.PanelRight.Controls.Add(Me.btnPannello_Edificio)
        Me.PanelRight.Controls.Add(Me.btnPannello_Progetto)
        Me.PanelRight.Controls.Add(Me.btnPannello_Chiudi)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(1276, 45)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.PanelRight.Size = New System.Drawing.Size(100, 1019)
        Me.PanelRight.TabIndex = 2
        '
        'btnPannello_Help
        '
        Me.btnPannello_Help.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Help.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Help.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Help.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnPannello_Help.FocusCuesEnabled = False
        Me.btnPannello_Help.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Help.Image = Global.SOSTENIBILITA.My.Resources.Resources.info_dx
        Me.btnPannello_Help.Location = New System.Drawing.Point(0, 979)
        Me.btnPannello_Help.Name = "btnPannello_Help"
        Me.btnPannello_Help.Text = "Aiuto"
        Me.btnPannello_Help.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Help.ShowSubItems = False
        Me.btnPannello_Help.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Help.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Help.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Help.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Help.TabIndex = cmbIGLIVELLI
        '
        'btnPannello_Calcola
        '
        Me.btnPannello_Calcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Calcola.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Calcola.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Calcola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Calcola.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Calcola.FocusCuesEnabled = False
        Me.btnPannello_Calcola.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Calcola.Image = Global.SOSTENIBILITA.My.Resources.Resources.calculator_solid
        Me.btnPannello_Calcola.Location = New System.Drawing.Point(0, 265)
        Me.btnPannello_Calcola.Name = "btnPannello_Calcola"
        Me.btnPannello_Calcola.Text = "Calcola"
        Me.btnPannello_Calcola.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Calcola.ShowSubItems = False
        Me.btnPannello_Calcola.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Calcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Calcola.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Calcola.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Calcola.TabIndex = cmbIGEDIFICIO
        '
        'btnPannello_Livelli
        '
        Me.btnPannello_Livelli.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Livelli.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Livelli.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Livelli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Livelli.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Livelli.FocusCuesEnabled = False
        Me.btnPannello_Livelli.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Livelli.Image = Global.SOSTENIBILITA.My.Resources.Resources.ico_livelli
        Me.btnPannello_Livelli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnPannello_Livelli.Location = New System.Drawing.Point(0, 225)
        Me.btnPannello_Livelli.Name = "btnPannello_Livelli"
        Me.btnPannello_Livelli.Text = "Livelli"
        Me.btnPannello_Livelli.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Livelli.ShowSubItems = False
        Me.btnPannello_Livelli.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Livelli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Livelli.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Livelli.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Livelli.TabIndex = 9
        '
        'btnPannello_Disegno
        '
        Me.btnPannello_Disegno.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Disegno.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Disegno.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Disegno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Disegno.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Disegno.FocusCuesEnabled = False
        Me.btnPannello_Disegno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Disegno.Image = Global.SOSTENIBILITA.My.Resources.Resources.ico_oggetti
        Me.btnPannello_Disegno.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnPannello_Disegno.Location = New System.Drawing.Point(0, 185)
        Me.btnPannello_Disegno.Name = "btnPannello_Disegno"
        Me.btnPannello_Disegno.Text = "Disegno"
        Me.btnPannello_Disegno.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Disegno.ShowSubItems = False
        Me.btnPannello_Disegno.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Disegno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Disegno.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Disegno.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Disegno.TabIndex = 7
        '
        'btnPannello_Layers
        '
        Me.btnPannello_Layers.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Layers.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Layers.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Layers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Layers.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Layers.FocusCuesEnabled = False
        Me.btnPannello_Layers.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Layers.Image = Global.SOSTENIBILITA.My.Resources.Resources.ico_layers
        Me.btnPannello_Layers.Location = New System.Drawing.Point(0, 145)
        Me.btnPannello_Layers.Name = "btnPannello_Layers"
        Me.btnPannello_Layers.Text = "Layer"
        Me.btnPannello_Layers.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Layers.ShowSubItems = False
        Me.btnPannello_Layers.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Layers.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Layers.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Layers.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Layers.TabIndex = 8
        '
        'btnPannello_Dettagli
        '
        Me.btnPannello_Dettagli.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Dettagli.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Dettagli.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Dettagli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Dettagli.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Dettagli.FocusCuesEnabled = False
        Me.btnPannello_Dettagli.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Dettagli.Image = Global.SOSTENIBILITA.My.Resources.Resources.sliders_solid
        Me.btnPannello_Dettagli.Location = New System.Drawing.Point(0, 105)
        Me.btnPannello_Dettagli.Name = "btnPannello_Dettagli"
        Me.btnPannello_Dettagli.Text = "Dettagli"
        Me.btnPannello_Dettagli.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Dettagli.ShowSubItems = False
        Me.btnPannello_Dettagli.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Dettagli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Dettagli.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Dettagli.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Dettagli.TabIndex = 6
        '
        'btnPannello_Edificio
        '
        Me.btnPannello_Edificio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Edificio.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Edificio.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Edificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Edificio.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Edificio.FocusCuesEnabled = False
        Me.btnPannello_Edificio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Edificio.Image = Global.SOSTENIBILITA.My.Resources.Resources.screwdriver_wrench_solid
        Me.btnPannello_Edificio.Location = New System.Drawing.Point(0, 65)
        Me.btnPannello_Edificio.Name = "btnPannello_Edificio"
        Me.btnPannello_Edificio.Text = "Edificio"
        Me.btnPannello_Edificio.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Edificio.ShowSubItems = False
        Me.btnPannello_Edificio.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Edificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Edificio.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Edificio.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Edificio.TabIndex = 5
        '
        'btnPannello_Progetto
        '
        Me.btnPannello_Progetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Progetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.btnPannello_Progetto.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Progetto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Progetto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Progetto.FocusCuesEnabled = False
        Me.btnPannello_Progetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnPannello_Progetto.Image = Global.SOSTENIBILITA.My.Resources.Resources.home
        Me.btnPannello_Progetto.Location = New System.Drawing.Point(0, 25)
        Me.btnPannello_Progetto.Name = "btnPannello_Progetto"
        Me.btnPannello_Progetto.Text = "Progetto"
        Me.btnPannello_Progetto.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(0, 4, 0, 4)
        Me.btnPannello_Progetto.ShowSubItems = False
        Me.btnPannello_Progetto.Size = New System.Drawing.Size(46, 40)
        Me.btnPannello_Progetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Progetto.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPannello_Progetto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Progetto.TabIndex = 4
        '
        'btnPannello_Chiudi
        '
        Me.btnPannello_Chiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPannello_Chiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnPannello_Chiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Chiudi.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPannello_Chiudi.Enabled = False
        Me.btnPannello_Chiudi.Location = New System.Drawing.Point(0, 5)
        Me.btnPannello_Chiudi.Name = "btnPannello_Chiudi"
        Me.btnPannello_Chiudi.Text = "Chiudi"
        Me.btnPannello_Chiudi.Size = New System.Drawing.Size(46, cmbCOMMENTO)
        Me.btnPannello_Chiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPannello_Chiudi.Symbol = "57676"
        Me.btnPannello_Chiudi.SymbolColor = System.Drawing.Color.Black
        Me.btnPannello_Chiudi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPannello_Chiudi.SymbolSize = 12.0!
        Me.btnPannello_Chiudi.TabIndex = cmbCENTRALE
        '
        'PanelToolbar1
        '
        Me.PanelToolbar1.BackColor = System.Drawing.Color.ForestGreen
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarStampa)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarDocFoto)
        Me.PanelToolbar1.Controls.Add(Me.ButtonX1)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarSave)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarApri)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarNuovo)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbar_File)
        Me.PanelToolbar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar1.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbar1.Name = "PanelToolbar1"
        Me.PanelToolbar1.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.PanelToolbar1.Size = New System.Drawing.Size(1322, 45)
        Me.PanelToolbar1.TabIndex = 0
        '
        'btnToolbarStampa
        '
        Me.btnToolbarStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarStampa.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarStampa.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbarStampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbarStampa.Image = Global.SOSTENIBILITA.My.Resources.Resources.print_solid
        Me.btnToolbarStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbarStampa.Location = New System.Drawing.Point(203, 2)
        Me.btnToolbarStampa.Name = "btnToolbarStampa"
        Me.btnToolbarStampa.Text = "Stampa"
        Me.btnToolbarStampa.ShowSubItems = False
        Me.btnToolbarStampa.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbarStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbarStampa.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarStampa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarStampa.SymbolSize = 22.0!
        Me.btnToolbarStampa.TabIndex = cmbIGLAYERS
        Me.btnToolbarStampa.Visible = False
        '
        'btnToolbarDocFoto
        '
        Me.btnToolbarDocFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarDocFoto.AutoExpandOnClick = True
        Me.btnToolbarDocFoto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarDocFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarDocFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarDocFoto.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbarDocFoto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbarDocFoto.Image = Global.SOSTENIBILITA.My.Resources.Resources.print_solid
        Me.btnToolbarDocFoto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbarDocFoto.Location = New System.Drawing.Point(163, 2)
        Me.btnToolbarDocFoto.Name = "btnToolbarDocFoto"
        Me.btnToolbarDocFoto.Text = "Foto"
        Me.btnToolbarDocFoto.ShowSubItems = False
        Me.btnToolbarDocFoto.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbarDocFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbarDocFoto.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttonStampaRelazione, Me.buttonRegole, Me.buttonStampaDNSH})
        Me.btnToolbarDocFoto.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarDocFoto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarDocFoto.SymbolSize = 22.0!
        Me.btnToolbarDocFoto.TabIndex = cmbSOLAREFV
        '
        'buttonStampaRelazione
        '
        Me.buttonStampaRelazione.Name = "buttonStampaRelazione"
        Me.buttonStampaRelazione.Text = "Relazione di sostenibilità "
        '
        'buttonRegole
        '
        Me.buttonRegole.Name = "buttonRegole"
        Me.buttonRegole.Text = "Regole per gli interventi "
        '
        'buttonStampaDNSH
        '
        Me.buttonStampaDNSH.Name = "buttonStampaDNSH"
        Me.buttonStampaDNSH.Text = "Relazione DNSH"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Enabled = False
        Me.ButtonX1.Image = Global.SOSTENIBILITA.My.Resources.Resources.logo_green
        Me.ButtonX1.Location = New System.Drawing.Point(1170, 2)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Text = "Menu"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Size = New System.Drawing.Size(152, 41)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX1.SymbolColor = System.Drawing.Color.White
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = cmbCALCOLO
        '
        'btnToolbarSave
        '
        Me.btnToolbarSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbarSave.Image = Global.SOSTENIBILITA.My.Resources.Resources.floppy_disk_regular
        Me.btnToolbarSave.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbarSave.Location = New System.Drawing.Point(123, 2)
        Me.btnToolbarSave.Name = "btnToolbarSave"
        Me.btnToolbarSave.Text = "Salva"
        Me.btnToolbarSave.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbarSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbarSave.SubItemsExpandWidth = cmbCOMMENTO
        Me.btnToolbarSave.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarSave.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave.SymbolSize = 22.0!
        Me.btnToolbarSave.TabIndex = 5
        '
        'btnToolbarApri
        '
        Me.btnToolbarApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarApri.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarApri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarApri.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbarApri.Image = Global.SOSTENIBILITA.My.Resources.Resources.folder_open_regular
        Me.btnToolbarApri.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbarApri.Location = New System.Drawing.Point(83, 2)
        Me.btnToolbarApri.Name = "btnToolbarApri"
        Me.btnToolbarApri.Text = "Apri"
        Me.btnToolbarApri.ShowSubItems = False
        Me.btnToolbarApri.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbarApri.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbarApri.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarApri.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarApri.SymbolSize = 22.0!
        Me.btnToolbarApri.TabIndex = 4
        '
        'btnToolbarNuovo
        '
        Me.btnToolbarNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarNuovo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbarNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarNuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbarNuovo.Image = Global.SOSTENIBILITA.My.Resources.Resources.file_regular
        Me.btnToolbarNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbarNuovo.Location = New System.Drawing.Point(43, 2)
        Me.btnToolbarNuovo.Name = "btnToolbarNuovo"
        Me.btnToolbarNuovo.Text = "Nuovo"
        Me.btnToolbarNuovo.ShowSubItems = False
        Me.btnToolbarNuovo.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbarNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbarNuovo.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarNuovo.TabIndex = 3
        '
        'btnToolbar_File
        '
        Me.btnToolbar_File.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbar_File.AutoExpandOnClick = True
        Me.btnToolbar_File.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbar_File.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnToolbar_File.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbar_File.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnToolbar_File.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbar_File.Image = Global.SOSTENIBILITA.My.Resources.Resources.menu_file
        Me.btnToolbar_File.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.btnToolbar_File.Location = New System.Drawing.Point(3, 2)
        Me.btnToolbar_File.Name = "btnToolbar_File"
        Me.btnToolbar_File.Text = "File"
        Me.btnToolbar_File.ShowSubItems = False
        Me.btnToolbar_File.Size = New System.Drawing.Size(64, 41)
        Me.btnToolbar_File.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnToolbar_File.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnToolbarSave_Nuovo, Me.btnToolbarSave_Apri, Me.btnToolbarSave_ApriRecenti, Me.btnToolbarSave_Salva, Me.btnToolbarSave_SalvaConNome, Me.btnToolbarSave_SalvaConNomeEAvvia, Me.btnToolbarSave_SalvaConNomeEConverti, Me.btnToolbarSave_ImportaDXF, Me.btnToolbarSave_Importagbxml, Me.btnToolbarSave_ImportaIFC, Me.btnToolbarSave_Condividi, Me.btnToolbarSave_VideoCORSO, Me.btnToolbarSave_Note, Me.btnToolbarSave_Licenza, Me.btnToolbarSave_Esci})
        Me.btnToolbar_File.SymbolColor = System.Drawing.Color.White
        Me.btnToolbar_File.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbar_File.SymbolSize = 22.0!
        Me.btnToolbar_File.TabIndex = cmbCOLONNINE
        '
        'btnToolbarSave_Nuovo
        '
        Me.btnToolbarSave_Nuovo.Name = "btnToolbarSave_Nuovo"
        Me.btnToolbarSave_Nuovo.Text = "Nuovo"
        '
        'btnToolbarSave_Apri
        '
        Me.btnToolbarSave_Apri.Name = "btnToolbarSave_Apri"
        Me.btnToolbarSave_Apri.Text = "Apri"
        '
        'btnToolbarSave_ApriRecenti
        '
        Me.btnToolbarSave_ApriRecenti.Name = "btnToolbarSave_ApriRecenti"
        Me.btnToolbarSave_ApriRecenti.Text = "Apri recenti"
        '
        'btnToolbarSave_Salva
        '
        Me.btnToolbarSave_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnToolbarSave_Salva.Name = "btnToolbarSave_Salva"
        Me.btnToolbarSave_Salva.Symbol = "57697"
        Me.btnToolbarSave_Salva.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnToolbarSave_Salva.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave_Salva.Text = "Salva"
        '
        'btnToolbarSave_SalvaConNome
        '
        Me.btnToolbarSave_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnToolbarSave_SalvaConNome.Name = "btnToolbarSave_SalvaConNome"
        Me.btnToolbarSave_SalvaConNome.Text = "Salva con nome..."
        '
        'btnToolbarSave_SalvaConNomeEAvvia
        '
        Me.btnToolbarSave_SalvaConNomeEAvvia.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnToolbarSave_SalvaConNomeEAvvia.Name = "btnToolbarSave_SalvaConNomeEAvvia"
        Me.btnToolbarSave_SalvaConNomeEAvvia.Text = "Crea una copia e avvia BRALEREX Green"
        '
        'btnToolbarSave_SalvaConNomeEConverti
        '
        Me.btnToolbarSave_SalvaConNomeEConverti.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnToolbarSave_SalvaConNomeEConverti.Name = "btnToolbarSave_SalvaConNomeEConverti"
        Me.btnToolbarSave_SalvaConNomeEConverti.Symbol = "59513"
        Me.btnToolbarSave_SalvaConNomeEConverti.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnToolbarSave_SalvaConNomeEConverti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave_SalvaConNomeEConverti.Text = "Esporta per APE o Legge 10"
        '
        'btnToolbarSave_ImportaDXF
        '
        Me.btnToolbarSave_ImportaDXF.Name = "btnToolbarSave_ImportaDXF"
        Me.btnToolbarSave_ImportaDXF.Text = "Importa lo sfondo da un file DXF/DWG"
        '
        'btnToolbarSave_Importagbxml
        '
        Me.btnToolbarSave_Importagbxml.Name = "btnToolbarSave_Importagbxml"
        Me.btnToolbarSave_Importagbxml.Text = "Importa l'involucro da un file gbXML"
        '
        'btnToolbarSave_ImportaIFC
        '
        Me.btnToolbarSave_ImportaIFC.Name = "btnToolbarSave_ImportaIFC"
        Me.btnToolbarSave_ImportaIFC.Text = "Importa l'involucro da un file IFC"
        '
        'btnToolbarSave_Condividi
        '
        Me.btnToolbarSave_Condividi.Name = "btnToolbarSave_Condividi"
        Me.btnToolbarSave_Condividi.Text = "Condividi"
        '
        'btnToolbarSave_VideoCORSO
        '
        Me.btnToolbarSave_VideoCORSO.Name = "btnToolbarSave_VideoCORSO"
        Me.btnToolbarSave_VideoCORSO.Text = "VideoCORSO"
        '
        'btnToolbarSave_Note
        '
        Me.btnToolbarSave_Note.Name = "btnToolbarSave_Note"
        Me.btnToolbarSave_Note.Text = "Note"
        '
        'btnToolbarSave_Licenza
        '
        Me.btnToolbarSave_Licenza.BeginGroup = True
        Me.btnToolbarSave_Licenza.Name = "btnToolbarSave_Licenza"
        Me.btnToolbarSave_Licenza.Text = "Licenza"
        '
        'btnToolbarSave_Esci
        '
        Me.btnToolbarSave_Esci.Name = "btnToolbarSave_Esci"
        Me.btnToolbarSave_Esci.Text = "Esci"
        '
        'PanelToolbar
        '
        Me.PanelToolbar.AutoSize = True
        Me.PanelToolbar.BackColor = System.Drawing.Color.Green
        Me.PanelToolbar.Controls.Add(Me.PanelToolbar1)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Size = New System.Drawing.Size(1322, 45)
        Me.PanelToolbar.TabIndex = 3
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1322, 900)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Modulo GREEN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.PerformLayout()
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PanelDisegno_InvolucroExt.ResumeLayout(False)
        Me.PanelDisegno_InvolucroExt.PerformLayout()
        Me.PanelDisegno_Involucro.ResumeLayout(False)
        Me.PanelDisegno_Involucro.PerformLayout()
        Me.PanelDisegno_Comandi.ResumeLayout(False)
        Me.PanelDisegno_Comandi.PerformLayout()
        Me.PanelDisegno_Comandi2.ResumeLayout(False)
        Me.PanelDisegno_Comandi2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelDisegno_SelezionaStruttura.ResumeLayout(False)
        Me.PanelRightControlli.ResumeLayout(False)
        Me.PanelRightControlli.PerformLayout()
        Me.PanelRightControlli_Top.ResumeLayout(False)
        Me.PanelRightControlli_Top.PerformLayout()
        Me.TableLayoutPanelLeft.ResumeLayout(False)
        Me.TableLayoutPanelLeft.PerformLayout()
        Me.PanelRight.ResumeLayout(False)
        Me.PanelToolbar1.ResumeLayout(False)
        Me.PanelToolbar.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
