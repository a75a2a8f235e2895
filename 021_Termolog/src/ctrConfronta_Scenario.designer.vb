Partial Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_Scenario))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.PanelSostituzioni = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SostituzioneDiStrutturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneDiFinestraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PellicoleSolariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchermatureMobiliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiusureOscurantiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneDiGeneratoreCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneDiGeneratoreHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegolatoreDiZonaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzionePompeCircolazioneCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzionePompeCircolazioneHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneUTACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneUTAHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContabilizzazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PannelloSolareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerraSolareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BACSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfiloDusoOrarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColonninaDiRicaricaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAggiungiDa = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDetails = New System.Windows.Forms.ToolStripButton()
        Me.btnOpzioni = New System.Windows.Forms.ToolStripButton()
        Me.CtrConfrontaIntervento1 = New Termolog.ctrConfrontaIntervento()
        Me.btnChiudiPannello = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmbREN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescrizioneSostituzione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkRistrImportante90 = New System.Windows.Forms.CheckBox()
        Me.chkScenarioScelto192_IncludiAPE90 = New System.Windows.Forms.CheckBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PanelSostituzioni.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.SplitContainerMain, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1085, 574)
        Me.TableLayoutPanel2.TabIndex = 26
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Location = New System.Drawing.Point(3, 122)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.PanelSostituzioni)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.CtrConfrontaIntervento1)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.btnChiudiPannello)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1104, 448)
        Me.SplitContainerMain.SplitterDistance = 300
        Me.SplitContainerMain.TabIndex = 18
        '
        'PanelSostituzioni
        '
        Me.PanelSostituzioni.Controls.Add(Me.ListView1)
        Me.PanelSostituzioni.Controls.Add(Me.ToolStrip1)
        Me.PanelSostituzioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSostituzioni.Location = New System.Drawing.Point(0, 0)
        Me.PanelSostituzioni.Name = "PanelSostituzioni"
        Me.PanelSostituzioni.Size = New System.Drawing.Size(300, 448)
        Me.PanelSostituzioni.TabIndex = 10
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 25)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.Size = New System.Drawing.Size(300, 423)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Intervento"
        Me.ColumnHeader1.Width = 100
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungiDa, Me.btnDuplica, Me.btnElimina, Me.ToolStripSeparator1, Me.btnDetails, Me.btnOpzioni})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(300, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuovo
        '
        Me.btnNuovo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SostituzioneDiStrutturaToolStripMenuItem, Me.SostituzioneDiFinestraToolStripMenuItem, Me.PellicoleSolariToolStripMenuItem, Me.SchermatureMobiliToolStripMenuItem, Me.ChiusureOscurantiToolStripMenuItem, Me.SostituzioneDiGeneratoreCToolStripMenuItem, Me.SostituzioneDiGeneratoreHToolStripMenuItem, Me.RegolatoreDiZonaToolStripMenuItem, Me.SostituzionePompeCircolazioneCToolStripMenuItem, Me.SostituzionePompeCircolazioneHToolStripMenuItem, Me.SostituzioneUTACToolStripMenuItem, Me.SostituzioneUTAHToolStripMenuItem, Me.ContabilizzazioneToolStripMenuItem, Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem, Me.PannelloSolareToolStripMenuItem, Me.SerraSolareToolStripMenuItem, Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem, Me.BACSToolStripMenuItem, Me.ProfiloDusoOrarioToolStripMenuItem, Me.ColonninaDiRicaricaToolStripMenuItem})
        Me.btnNuovo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnNuovo.Image = CType(resources.GetObject("btnNuovo.Image"), System.Drawing.Image)
        Me.btnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(70, 22)
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.ToolTipText = "Nuovo"
        '
        'SostituzioneDiStrutturaToolStripMenuItem
        '
        Me.SostituzioneDiStrutturaToolStripMenuItem.Image = My.Resources.Resources.sostituisci_parete_16
        Me.SostituzioneDiStrutturaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneDiStrutturaToolStripMenuItem.Name = "SostituzioneDiStrutturaToolStripMenuItem"
        Me.SostituzioneDiStrutturaToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneDiStrutturaToolStripMenuItem.Text = "Sostituzione di una struttura disperdente"
        '
        'SostituzioneDiFinestraToolStripMenuItem
        '
        Me.SostituzioneDiFinestraToolStripMenuItem.Image = My.Resources.Resources.sostituisci_trasp
        Me.SostituzioneDiFinestraToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneDiFinestraToolStripMenuItem.Name = "SostituzioneDiFinestraToolStripMenuItem"
        Me.SostituzioneDiFinestraToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneDiFinestraToolStripMenuItem.Text = "Sostituzione di una struttura disperdente"
        '
        'PellicoleSolariToolStripMenuItem
        '
        Me.PellicoleSolariToolStripMenuItem.Image = My.Resources.Resources.pellicole_solari_16
        Me.PellicoleSolariToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PellicoleSolariToolStripMenuItem.Name = "PellicoleSolariToolStripMenuItem"
        Me.PellicoleSolariToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.PellicoleSolariToolStripMenuItem.Text = "Installazione di pellicole solari"
        '
        'SchermatureMobiliToolStripMenuItem
        '
        Me.SchermatureMobiliToolStripMenuItem.Image = My.Resources.Resources.schermature_16
        Me.SchermatureMobiliToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SchermatureMobiliToolStripMenuItem.Name = "SchermatureMobiliToolStripMenuItem"
        Me.SchermatureMobiliToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SchermatureMobiliToolStripMenuItem.Text = "Sostituzione delle schermature mobili"
        '
        'ChiusureOscurantiToolStripMenuItem
        '
        Me.ChiusureOscurantiToolStripMenuItem.Image = My.Resources.Resources.chiusure_oscuranti_16
        Me.ChiusureOscurantiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ChiusureOscurantiToolStripMenuItem.Name = "ChiusureOscurantiToolStripMenuItem"
        Me.ChiusureOscurantiToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.ChiusureOscurantiToolStripMenuItem.Text = "Sostituzione delle chiusure oscuranti"
        '
        'SostituzioneDiGeneratoreCToolStripMenuItem
        '
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Image = My.Resources.Resources.generatori_est_16
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Name = "SostituzioneDiGeneratoreCToolStripMenuItem"
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Text = "Sostituzione dei generatori di calore"
        '
        'SostituzioneDiGeneratoreHToolStripMenuItem
        '
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Image = My.Resources.Resources.generatori_inv_16
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Name = "SostituzioneDiGeneratoreHToolStripMenuItem"
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Text = "Sostituzione dei generatori di calore"
        '
        'RegolatoreDiZonaToolStripMenuItem
        '
        Me.RegolatoreDiZonaToolStripMenuItem.Image = My.Resources.Resources.VALVOLA_16
        Me.RegolatoreDiZonaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RegolatoreDiZonaToolStripMenuItem.Name = "RegolatoreDiZonaToolStripMenuItem"
        Me.RegolatoreDiZonaToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.RegolatoreDiZonaToolStripMenuItem.Text = "Installazione valvole di termoregolazione"
        '
        'SostituzionePompeCircolazioneCToolStripMenuItem
        '
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Image = My.Resources.Resources.sostituisci_pompa_est_16
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Name = "SostituzionePompeCircolazioneCToolStripMenuItem"
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Text = "Sostituzione delle pompe di circolazione"
        '
        'SostituzionePompeCircolazioneHToolStripMenuItem
        '
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Image = My.Resources.Resources.sostituisci_pompa_inv_16
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Name = "SostituzionePompeCircolazioneHToolStripMenuItem"
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Text = "Sostituzione delle pompe di circolazione"
        '
        'SostituzioneUTACToolStripMenuItem
        '
        Me.SostituzioneUTACToolStripMenuItem.Image = My.Resources.Resources.sostituisci_uta_estate_16
        Me.SostituzioneUTACToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneUTACToolStripMenuItem.Name = "SostituzioneUTACToolStripMenuItem"
        Me.SostituzioneUTACToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneUTACToolStripMenuItem.Text = "Sostituzione della UTA"
        '
        'SostituzioneUTAHToolStripMenuItem
        '
        Me.SostituzioneUTAHToolStripMenuItem.Image = My.Resources.Resources.sostituisci_uta_inverno_16
        Me.SostituzioneUTAHToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SostituzioneUTAHToolStripMenuItem.Name = "SostituzioneUTAHToolStripMenuItem"
        Me.SostituzioneUTAHToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SostituzioneUTAHToolStripMenuItem.Text = "Sostituzione della UTA"
        '
        'ContabilizzazioneToolStripMenuItem
        '
        Me.ContabilizzazioneToolStripMenuItem.Image = My.Resources.Resources.ripartitore_16
        Me.ContabilizzazioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ContabilizzazioneToolStripMenuItem.Name = "ContabilizzazioneToolStripMenuItem"
        Me.ContabilizzazioneToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.ContabilizzazioneToolStripMenuItem.Text = "Installazione sistema di contabilizzazione"
        '
        'InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem
        '
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Image = My.Resources.Resources.ventilazione_installa_16
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Name = "InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem"
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Text = "Installazione di impianto di ventilazione meccanica controllata"
        '
        'PannelloSolareToolStripMenuItem
        '
        Me.PannelloSolareToolStripMenuItem.Image = My.Resources.Resources.pannello_solare_installa_16
        Me.PannelloSolareToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PannelloSolareToolStripMenuItem.Name = "PannelloSolareToolStripMenuItem"
        Me.PannelloSolareToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.PannelloSolareToolStripMenuItem.Text = "Installazione di pannelli solari termici e/o fotovoltaici"
        '
        'SerraSolareToolStripMenuItem
        '
        Me.SerraSolareToolStripMenuItem.Image = My.Resources.Resources.elimina_contributo_serra
        Me.SerraSolareToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SerraSolareToolStripMenuItem.Name = "SerraSolareToolStripMenuItem"
        Me.SerraSolareToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.SerraSolareToolStripMenuItem.Text = "Valutazione della prestazione energetica dell'edificio senza serra solare"
        '
        'RelampingDelSistemaDiIlluminazioneToolStripMenuItem
        '
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Image = My.Resources.Resources.lampadina
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Name = "RelampingDelSistemaDiIlluminazioneToolStripMenuItem"
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Text = "Relamping dell'impianto di illuminazione"
        '
        'BACSToolStripMenuItem
        '
        Me.BACSToolStripMenuItem.Image = My.Resources.Resources.lampadina
        Me.BACSToolStripMenuItem.Name = "BACSToolStripMenuItem"
        Me.BACSToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.BACSToolStripMenuItem.Text = "Sistemi di automazione (BACS)"
        '
        'ProfiloDusoOrarioToolStripMenuItem
        '
        Me.ProfiloDusoOrarioToolStripMenuItem.Image = My.Resources.Resources.orario_16
        Me.ProfiloDusoOrarioToolStripMenuItem.Name = "ProfiloDusoOrarioToolStripMenuItem"
        Me.ProfiloDusoOrarioToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.ProfiloDusoOrarioToolStripMenuItem.Text = "Profilo d'uso orario"
        '
        'ColonninaDiRicaricaToolStripMenuItem
        '
        Me.ColonninaDiRicaricaToolStripMenuItem.Name = "ColonninaDiRicaricaToolStripMenuItem"
        Me.ColonninaDiRicaricaToolStripMenuItem.Size = New System.Drawing.Size(447, 30)
        Me.ColonninaDiRicaricaToolStripMenuItem.Text = "Colonnina di ricarica"
        '
        'btnAggiungiDa
        '
        Me.btnAggiungiDa.Image = CType(resources.GetObject("btnAggiungiDa.Image"), System.Drawing.Image)
        Me.btnAggiungiDa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAggiungiDa.Name = "btnAggiungiDa"
        Me.btnAggiungiDa.Size = New System.Drawing.Size(109, 22)
        Me.btnAggiungiDa.Text = "Aggiungi da..."
        Me.btnAggiungiDa.ToolTipText = "Aggiungi da..."
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDuplica.Image = CType(resources.GetObject("btnDuplica.Image"), System.Drawing.Image)
        Me.btnDuplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(23, 22)
        Me.btnDuplica.Text = "Duplica"
        Me.btnDuplica.ToolTipText = "Duplica"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnElimina.Image = CType(resources.GetObject("btnElimina.Image"), System.Drawing.Image)
        Me.btnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(23, 22)
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.ToolTipText = "Elimina"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDetails
        '
        Me.btnDetails.Checked = True
        Me.btnDetails.CheckOnClick = True
        Me.btnDetails.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDetails.Image = CType(resources.GetObject("btnDetails.Image"), System.Drawing.Image)
        Me.btnDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(23, 22)
        Me.btnDetails.Text = "Dettagli"
        Me.btnDetails.ToolTipText = "Visualizza/nasconde i dettagli dell'intervento selezionato"
        '
        'btnOpzioni
        '
        Me.btnOpzioni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpzioni.Image = CType(resources.GetObject("btnOpzioni.Image"), System.Drawing.Image)
        Me.btnOpzioni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpzioni.Name = "btnOpzioni"
        Me.btnOpzioni.Size = New System.Drawing.Size(23, 22)
        Me.btnOpzioni.Text = "Opzioni"
        Me.btnOpzioni.ToolTipText = "Opzioni di calcolo"
        '
        'CtrConfrontaIntervento1
        '
        Me.CtrConfrontaIntervento1.AutoScroll = True
        Me.CtrConfrontaIntervento1.AutoSize = True
        Me.CtrConfrontaIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrConfrontaIntervento1.daMappaInterattiva = False
        Me.CtrConfrontaIntervento1.Diagnosi = False
        Me.CtrConfrontaIntervento1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrConfrontaIntervento1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrConfrontaIntervento1.GruppiPresenti = Nothing
        Me.CtrConfrontaIntervento1.GUIDScenario = Nothing
        Me.CtrConfrontaIntervento1.Location = New System.Drawing.Point(10, 0)
        Me.CtrConfrontaIntervento1.Modificato = True
        Me.CtrConfrontaIntervento1.Name = "CtrConfrontaIntervento1"
        Me.CtrConfrontaIntervento1.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrConfrontaIntervento1.Scenari = Nothing
        Me.CtrConfrontaIntervento1.Size = New System.Drawing.Size(790, 448)
        Me.CtrConfrontaIntervento1.Sostituzione = Nothing
        Me.CtrConfrontaIntervento1.TabIndex = 0
        Me.CtrConfrontaIntervento1.TipoREN = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
        '
        'btnChiudiPannello
        '
        Me.btnChiudiPannello.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnChiudiPannello.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudiPannello.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnChiudiPannello.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChiudiPannello.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiudiPannello.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChiudiPannello.Location = New System.Drawing.Point(0, 0)
        Me.btnChiudiPannello.Name = "btnChiudiPannello"
        Me.btnChiudiPannello.Size = New System.Drawing.Size(10, 448)
        Me.btnChiudiPannello.TabIndex = 1
        Me.btnChiudiPannello.UseVisualStyleBackColor = False
        Me.btnChiudiPannello.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbREN, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1104, 26)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'txtNome
        '
        Me.txtNome.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNome.Location = New System.Drawing.Point(3, 3)
        Me.txtNome.MaxLength = 250
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(889, 22)
        Me.txtNome.TabIndex = 0
        Me.txtNome.Text = "Nuovo scenario"
        '
        'cmbREN
        '
        Me.cmbREN.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbREN.DisplayMember = "Text"
        Me.cmbREN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbREN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbREN.ForeColor = System.Drawing.Color.Black
        Me.cmbREN.FormattingEnabled = True
        Me.cmbREN.ItemHeight = 16
        Me.cmbREN.Location = New System.Drawing.Point(898, 3)
        Me.cmbREN.Name = "cmbREN"
        Me.cmbREN.Size = New System.Drawing.Size(203, 22)
        Me.cmbREN.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbREN.TabIndex = 19
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtDescrizioneSostituzione, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 35)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1104, 81)
        Me.TableLayoutPanel3.TabIndex = 26
        '
        'txtDescrizioneSostituzione
        '
        Me.txtDescrizioneSostituzione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDescrizioneSostituzione.Location = New System.Drawing.Point(3, 23)
        Me.txtDescrizioneSostituzione.Multiline = True
        Me.txtDescrizioneSostituzione.Name = "txtDescrizioneSostituzione"
        Me.txtDescrizioneSostituzione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrizioneSostituzione.Size = New System.Drawing.Size(1098, 55)
        Me.txtDescrizioneSostituzione.TabIndex = 6
        Me.txtDescrizioneSostituzione.Visible = False
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Image = My.Resources.Resources._037_Colorize_16x16_72
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Descrizione estesa (facoltativa)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.chkRistrImportante90)
        Me.Panel1.Controls.Add(Me.chkScenarioScelto192_IncludiAPE90)
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 574)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1085, 28)
        Me.Panel1.TabIndex = 27
        '
        'chkRistrImportante90
        '
        Me.chkRistrImportante90.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRistrImportante90.AutoSize = True
        Me.chkRistrImportante90.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRistrImportante90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRistrImportante90.Location = New System.Drawing.Point(586, 6)
        Me.chkRistrImportante90.Name = "chkRistrImportante90"
        Me.chkRistrImportante90.Size = New System.Drawing.Size(327, 17)
        Me.chkRistrImportante90.TabIndex = 24
        Me.chkRistrImportante90.Text = "Questo scenario comporta una ristrutturazione importante"
        Me.chkRistrImportante90.UseVisualStyleBackColor = True
        '
        'chkScenarioScelto192_IncludiAPE90
        '
        Me.chkScenarioScelto192_IncludiAPE90.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkScenarioScelto192_IncludiAPE90.AutoSize = True
        Me.chkScenarioScelto192_IncludiAPE90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkScenarioScelto192_IncludiAPE90.Location = New System.Drawing.Point(12, -29)
        Me.chkScenarioScelto192_IncludiAPE90.Name = "chkScenarioScelto192_IncludiAPE90"
        Me.chkScenarioScelto192_IncludiAPE90.Size = New System.Drawing.Size(143, 17)
        Me.chkScenarioScelto192_IncludiAPE90.TabIndex = 22
        Me.chkScenarioScelto192_IncludiAPE90.Text = "Scenario raggiungibile"
        Me.chkScenarioScelto192_IncludiAPE90.UseVisualStyleBackColor = True
        Me.chkScenarioScelto192_IncludiAPE90.Visible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cancel_Button.Location = New System.Drawing.Point(1007, 2)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 23
        Me.Cancel_Button.Text = "Annulla"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OK_Button.Location = New System.Drawing.Point(926, 2)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 21
        Me.OK_Button.Text = "&OK"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "sostituisci_16.png")
        Me.ImageList1.Images.SetKeyName(1, "generatori_16.png")
        Me.ImageList1.Images.SetKeyName(2, "valvola_16.png")
        Me.ImageList1.Images.SetKeyName(3, "pannello_solare_installa_16.png")
        Me.ImageList1.Images.SetKeyName(4, "ponti_termici_elimina_24.png")
        Me.ImageList1.Images.SetKeyName(5, "ventilazione_installa_16.png")
        Me.ImageList1.Images.SetKeyName(6, "elimina_contributo_serra.png")
        Me.ImageList1.Images.SetKeyName(7, "lampadina.png")
        Me.ImageList1.Images.SetKeyName(8, "ripartitore_16.png")
        Me.ImageList1.Images.SetKeyName(9, "schermature_16.png")
        Me.ImageList1.Images.SetKeyName(10, "pellicole_solari_16.png")
        Me.ImageList1.Images.SetKeyName(11, "sostituisci_pompa_16.png")
        Me.ImageList1.Images.SetKeyName(12, "sostituisci_uta_16.png")
        Me.ImageList1.Images.SetKeyName(13, "orario_16.png")
        '
        'ctrConfronta_Scenario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrConfronta_Scenario"
        Me.Size = New System.Drawing.Size(1085, 608)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.PerformLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PanelSostituzioni.ResumeLayout(False)
        Me.PanelSostituzioni.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
