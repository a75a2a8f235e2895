Partial Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    ''' <summary>
    ''' Può essere modificata in Progettazione Windows Form.  
    ''' Non modificarla nell'editor del codice.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfronta_Scenario))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.PanelSostituzioni = New System.Windows.Forms.Panel()
        Me.ListView1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMateriali_Aggiorna = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnAggiungiIntervento = New DevComponents.DotNetBar.ButtonX()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDetails = New System.Windows.Forms.ToolStripButton()
        Me.btnOpzioni = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungiDa = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnNuovo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SostituzioneDiStrutturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SostituzioneDiCoperturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.PannelloFotovoltaicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerraSolareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BACSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfiloDusoOrarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColonninaDiRicaricaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarriereArchitettonicheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemolizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RistrutturazioneImpiantoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RistrutturazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentralizzatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltroProgettoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabelScenario = New System.Windows.Forms.ToolStripLabel()
        Me.PanelComputo = New System.Windows.Forms.Panel()
        Me.btnComputoCostoFissoStrutture = New DevComponents.DotNetBar.ButtonX()
        Me.txtCostoFissoStrutture = New RensaTra.Controlli.LogicalTextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.CtrConfrontaIntervento1 = New TERMOLOG.ctrConfrontaIntervento()
        Me.btnChiudiPannello = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkScenarioScelto192_IncludiAPE90 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbREN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkRistrImportante90 = New System.Windows.Forms.CheckBox()
        Me.btnSpotlight = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanelTitolo = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelPrincipale = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelDescrizione = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.txtDescrizioneSostituzione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSelezionaSuperbonus = New DevComponents.DotNetBar.ButtonX()
        Me.btnSelezionaClassico = New DevComponents.DotNetBar.ButtonX()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PanelSostituzioni.SuspendLayout()
        Me.PanelMateriali_Aggiorna.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelComputo.SuspendLayout()
        Me.TableLayoutPanelTitolo.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.PanelPrincipale.SuspendLayout()
        Me.TableLayoutPanelDescrizione.SuspendLayout()
        Me.PanelDescrizione.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        resources.ApplyResources(Me.SplitContainerMain, "SplitContainerMain")
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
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
        '
        'PanelSostituzioni
        '
        Me.PanelSostituzioni.Controls.Add(Me.ListView1)
        Me.PanelSostituzioni.Controls.Add(Me.PanelMateriali_Aggiorna)
        Me.PanelSostituzioni.Controls.Add(Me.ToolStrip1)
        Me.PanelSostituzioni.Controls.Add(Me.PanelComputo)
        resources.ApplyResources(Me.PanelSostituzioni, "PanelSostituzioni")
        Me.PanelSostituzioni.Name = "PanelSostituzioni"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.Border.BackColor = System.Drawing.Color.White
        Me.ListView1.Border.BackColor2 = System.Drawing.Color.White
        Me.ListView1.Border.BorderBottomColor = System.Drawing.Color.White
        Me.ListView1.Border.BorderColor = System.Drawing.Color.White
        Me.ListView1.Border.BorderColor2 = System.Drawing.Color.White
        Me.ListView1.Border.BorderColorLight = System.Drawing.Color.White
        Me.ListView1.Border.BorderColorLight2 = System.Drawing.Color.White
        Me.ListView1.Border.BorderLeftColor = System.Drawing.Color.White
        Me.ListView1.Border.BorderRightColor = System.Drawing.Color.White
        Me.ListView1.Border.BorderTopColor = System.Drawing.Color.White
        Me.ListView1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.FocusCuesEnabled = False
        Me.ListView1.ForeColor = System.Drawing.Color.Black
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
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
        'PanelMateriali_Aggiorna
        '
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.Line1)
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.btnAggiungiIntervento)
        resources.ApplyResources(Me.PanelMateriali_Aggiorna, "PanelMateriali_Aggiorna")
        Me.PanelMateriali_Aggiorna.Name = "PanelMateriali_Aggiorna"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'btnAggiungiIntervento
        '
        Me.btnAggiungiIntervento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAggiungiIntervento, "btnAggiungiIntervento")
        Me.btnAggiungiIntervento.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.btnAggiungiIntervento.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnAggiungiIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiungiIntervento.Name = "btnAggiungiIntervento"
        Me.btnAggiungiIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDuplica, Me.btnElimina, Me.ToolStripSeparator1, Me.btnDetails, Me.btnOpzioni, Me.btnAggiungiDa, Me.btnNuovo, Me.ToolStripLabelScenario})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnDetails
        '
        Me.btnDetails.Checked = True
        Me.btnDetails.CheckOnClick = True
        Me.btnDetails.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDetails, "btnDetails")
        Me.btnDetails.Name = "btnDetails"
        '
        'btnOpzioni
        '
        Me.btnOpzioni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnOpzioni, "btnOpzioni")
        Me.btnOpzioni.Name = "btnOpzioni"
        '
        'btnAggiungiDa
        '
        Me.btnAggiungiDa.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.btnAggiungiDa, "btnAggiungiDa")
        Me.btnAggiungiDa.Name = "btnAggiungiDa"
        '
        'btnNuovo
        '
        Me.btnNuovo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnNuovo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SostituzioneDiStrutturaToolStripMenuItem, Me.SostituzioneDiCoperturaToolStripMenuItem, Me.SostituzioneDiFinestraToolStripMenuItem, Me.PellicoleSolariToolStripMenuItem, Me.SchermatureMobiliToolStripMenuItem, Me.ChiusureOscurantiToolStripMenuItem, Me.SostituzioneDiGeneratoreCToolStripMenuItem, Me.SostituzioneDiGeneratoreHToolStripMenuItem, Me.RegolatoreDiZonaToolStripMenuItem, Me.SostituzionePompeCircolazioneCToolStripMenuItem, Me.SostituzionePompeCircolazioneHToolStripMenuItem, Me.SostituzioneUTACToolStripMenuItem, Me.SostituzioneUTAHToolStripMenuItem, Me.ContabilizzazioneToolStripMenuItem, Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem, Me.PannelloSolareToolStripMenuItem, Me.PannelloFotovoltaicoToolStripMenuItem, Me.SerraSolareToolStripMenuItem, Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem, Me.BACSToolStripMenuItem, Me.ProfiloDusoOrarioToolStripMenuItem, Me.ColonninaDiRicaricaToolStripMenuItem, Me.BarriereArchitettonicheToolStripMenuItem, Me.DemolizioneToolStripMenuItem, Me.RistrutturazioneImpiantoToolStripMenuItem, Me.RistrutturazioneToolStripMenuItem, Me.CentralizzatoToolStripMenuItem, Me.AltroProgettoToolStripMenuItem})
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'SostituzioneDiStrutturaToolStripMenuItem
        '
        Me.SostituzioneDiStrutturaToolStripMenuItem.Image = My.Resources.Resources.sostituisci_parete_16
        resources.ApplyResources(Me.SostituzioneDiStrutturaToolStripMenuItem, "SostituzioneDiStrutturaToolStripMenuItem")
        Me.SostituzioneDiStrutturaToolStripMenuItem.Name = "SostituzioneDiStrutturaToolStripMenuItem"
        '
        'SostituzioneDiCoperturaToolStripMenuItem
        '
        Me.SostituzioneDiCoperturaToolStripMenuItem.Image = My.Resources.Resources.sostituisci_parete_16
        resources.ApplyResources(Me.SostituzioneDiCoperturaToolStripMenuItem, "SostituzioneDiCoperturaToolStripMenuItem")
        Me.SostituzioneDiCoperturaToolStripMenuItem.Name = "SostituzioneDiCoperturaToolStripMenuItem"
        '
        'SostituzioneDiFinestraToolStripMenuItem
        '
        Me.SostituzioneDiFinestraToolStripMenuItem.Image = My.Resources.Resources.sostituisci_trasp
        resources.ApplyResources(Me.SostituzioneDiFinestraToolStripMenuItem, "SostituzioneDiFinestraToolStripMenuItem")
        Me.SostituzioneDiFinestraToolStripMenuItem.Name = "SostituzioneDiFinestraToolStripMenuItem"
        '
        'PellicoleSolariToolStripMenuItem
        '
        Me.PellicoleSolariToolStripMenuItem.Image = My.Resources.Resources.pellicole_solari_16
        resources.ApplyResources(Me.PellicoleSolariToolStripMenuItem, "PellicoleSolariToolStripMenuItem")
        Me.PellicoleSolariToolStripMenuItem.Name = "PellicoleSolariToolStripMenuItem"
        '
        'SchermatureMobiliToolStripMenuItem
        '
        Me.SchermatureMobiliToolStripMenuItem.Image = My.Resources.Resources.schermature_16
        resources.ApplyResources(Me.SchermatureMobiliToolStripMenuItem, "SchermatureMobiliToolStripMenuItem")
        Me.SchermatureMobiliToolStripMenuItem.Name = "SchermatureMobiliToolStripMenuItem"
        '
        'ChiusureOscurantiToolStripMenuItem
        '
        Me.ChiusureOscurantiToolStripMenuItem.Image = My.Resources.Resources.chiusure_oscuranti_16
        Me.ChiusureOscurantiToolStripMenuItem.Name = "ChiusureOscurantiToolStripMenuItem"
        resources.ApplyResources(Me.ChiusureOscurantiToolStripMenuItem, "ChiusureOscurantiToolStripMenuItem")
        '
        'SostituzioneDiGeneratoreCToolStripMenuItem
        '
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Image = My.Resources.Resources.generatori_est_16
        resources.ApplyResources(Me.SostituzioneDiGeneratoreCToolStripMenuItem, "SostituzioneDiGeneratoreCToolStripMenuItem")
        Me.SostituzioneDiGeneratoreCToolStripMenuItem.Name = "SostituzioneDiGeneratoreCToolStripMenuItem"
        '
        'SostituzioneDiGeneratoreHToolStripMenuItem
        '
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Image = My.Resources.Resources.generatori_inv_16
        resources.ApplyResources(Me.SostituzioneDiGeneratoreHToolStripMenuItem, "SostituzioneDiGeneratoreHToolStripMenuItem")
        Me.SostituzioneDiGeneratoreHToolStripMenuItem.Name = "SostituzioneDiGeneratoreHToolStripMenuItem"
        '
        'RegolatoreDiZonaToolStripMenuItem
        '
        Me.RegolatoreDiZonaToolStripMenuItem.Image = My.Resources.Resources.VALVOLA_16
        resources.ApplyResources(Me.RegolatoreDiZonaToolStripMenuItem, "RegolatoreDiZonaToolStripMenuItem")
        Me.RegolatoreDiZonaToolStripMenuItem.Name = "RegolatoreDiZonaToolStripMenuItem"
        '
        'SostituzionePompeCircolazioneCToolStripMenuItem
        '
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Image = My.Resources.Resources.sostituisci_pompa_est_16
        resources.ApplyResources(Me.SostituzionePompeCircolazioneCToolStripMenuItem, "SostituzionePompeCircolazioneCToolStripMenuItem")
        Me.SostituzionePompeCircolazioneCToolStripMenuItem.Name = "SostituzionePompeCircolazioneCToolStripMenuItem"
        '
        'SostituzionePompeCircolazioneHToolStripMenuItem
        '
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Image = My.Resources.Resources.sostituisci_pompa_inv_16
        resources.ApplyResources(Me.SostituzionePompeCircolazioneHToolStripMenuItem, "SostituzionePompeCircolazioneHToolStripMenuItem")
        Me.SostituzionePompeCircolazioneHToolStripMenuItem.Name = "SostituzionePompeCircolazioneHToolStripMenuItem"
        '
        'SostituzioneUTACToolStripMenuItem
        '
        Me.SostituzioneUTACToolStripMenuItem.Image = My.Resources.Resources.sostituisci_uta_estate_16
        resources.ApplyResources(Me.SostituzioneUTACToolStripMenuItem, "SostituzioneUTACToolStripMenuItem")
        Me.SostituzioneUTACToolStripMenuItem.Name = "SostituzioneUTACToolStripMenuItem"
        '
        'SostituzioneUTAHToolStripMenuItem
        '
        Me.SostituzioneUTAHToolStripMenuItem.Image = My.Resources.Resources.sostituisci_uta_inverno_16
        resources.ApplyResources(Me.SostituzioneUTAHToolStripMenuItem, "SostituzioneUTAHToolStripMenuItem")
        Me.SostituzioneUTAHToolStripMenuItem.Name = "SostituzioneUTAHToolStripMenuItem"
        '
        'ContabilizzazioneToolStripMenuItem
        '
        Me.ContabilizzazioneToolStripMenuItem.Image = My.Resources.Resources.ripartitore_16
        resources.ApplyResources(Me.ContabilizzazioneToolStripMenuItem, "ContabilizzazioneToolStripMenuItem")
        Me.ContabilizzazioneToolStripMenuItem.Name = "ContabilizzazioneToolStripMenuItem"
        '
        'InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem
        '
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Image = My.Resources.Resources.ventilazione_installa_16
        resources.ApplyResources(Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem, "InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem")
        Me.InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Name = "InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem"
        '
        'PannelloSolareToolStripMenuItem
        '
        Me.PannelloSolareToolStripMenuItem.Image = My.Resources.Resources.pannello_solare_installa_16
        resources.ApplyResources(Me.PannelloSolareToolStripMenuItem, "PannelloSolareToolStripMenuItem")
        Me.PannelloSolareToolStripMenuItem.Name = "PannelloSolareToolStripMenuItem"
        '
        'PannelloFotovoltaicoToolStripMenuItem
        '
        Me.PannelloFotovoltaicoToolStripMenuItem.Image = My.Resources.Resources.pannello_solare_installa_16
        resources.ApplyResources(Me.PannelloFotovoltaicoToolStripMenuItem, "PannelloFotovoltaicoToolStripMenuItem")
        Me.PannelloFotovoltaicoToolStripMenuItem.Name = "PannelloFotovoltaicoToolStripMenuItem"
        '
        'SerraSolareToolStripMenuItem
        '
        Me.SerraSolareToolStripMenuItem.Image = My.Resources.Resources.elimina_contributo_serra
        resources.ApplyResources(Me.SerraSolareToolStripMenuItem, "SerraSolareToolStripMenuItem")
        Me.SerraSolareToolStripMenuItem.Name = "SerraSolareToolStripMenuItem"
        '
        'RelampingDelSistemaDiIlluminazioneToolStripMenuItem
        '
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Image = My.Resources.Resources.lampadina
        Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Name = "RelampingDelSistemaDiIlluminazioneToolStripMenuItem"
        resources.ApplyResources(Me.RelampingDelSistemaDiIlluminazioneToolStripMenuItem, "RelampingDelSistemaDiIlluminazioneToolStripMenuItem")
        '
        'BACSToolStripMenuItem
        '
        Me.BACSToolStripMenuItem.Image = My.Resources.Resources.lampadina
        Me.BACSToolStripMenuItem.Name = "BACSToolStripMenuItem"
        resources.ApplyResources(Me.BACSToolStripMenuItem, "BACSToolStripMenuItem")
        '
        'ProfiloDusoOrarioToolStripMenuItem
        '
        Me.ProfiloDusoOrarioToolStripMenuItem.Image = My.Resources.Resources.orario_16
        Me.ProfiloDusoOrarioToolStripMenuItem.Name = "ProfiloDusoOrarioToolStripMenuItem"
        resources.ApplyResources(Me.ProfiloDusoOrarioToolStripMenuItem, "ProfiloDusoOrarioToolStripMenuItem")
        '
        'ColonninaDiRicaricaToolStripMenuItem
        '
        Me.ColonninaDiRicaricaToolStripMenuItem.Name = "ColonninaDiRicaricaToolStripMenuItem"
        resources.ApplyResources(Me.ColonninaDiRicaricaToolStripMenuItem, "ColonninaDiRicaricaToolStripMenuItem")
        '
        'BarriereArchitettonicheToolStripMenuItem
        '
        Me.BarriereArchitettonicheToolStripMenuItem.Name = "BarriereArchitettonicheToolStripMenuItem"
        resources.ApplyResources(Me.BarriereArchitettonicheToolStripMenuItem, "BarriereArchitettonicheToolStripMenuItem")
        '
        'DemolizioneToolStripMenuItem
        '
        Me.DemolizioneToolStripMenuItem.Name = "DemolizioneToolStripMenuItem"
        resources.ApplyResources(Me.DemolizioneToolStripMenuItem, "DemolizioneToolStripMenuItem")
        '
        'RistrutturazioneImpiantoToolStripMenuItem
        '
        Me.RistrutturazioneImpiantoToolStripMenuItem.Name = "RistrutturazioneImpiantoToolStripMenuItem"
        resources.ApplyResources(Me.RistrutturazioneImpiantoToolStripMenuItem, "RistrutturazioneImpiantoToolStripMenuItem")
        '
        'RistrutturazioneToolStripMenuItem
        '
        Me.RistrutturazioneToolStripMenuItem.Name = "RistrutturazioneToolStripMenuItem"
        resources.ApplyResources(Me.RistrutturazioneToolStripMenuItem, "RistrutturazioneToolStripMenuItem")
        '
        'CentralizzatoToolStripMenuItem
        '
        Me.CentralizzatoToolStripMenuItem.Name = "CentralizzatoToolStripMenuItem"
        resources.ApplyResources(Me.CentralizzatoToolStripMenuItem, "CentralizzatoToolStripMenuItem")
        '
        'AltroProgettoToolStripMenuItem
        '
        Me.AltroProgettoToolStripMenuItem.Name = "AltroProgettoToolStripMenuItem"
        resources.ApplyResources(Me.AltroProgettoToolStripMenuItem, "AltroProgettoToolStripMenuItem")
        '
        'ToolStripLabelScenario
        '
        resources.ApplyResources(Me.ToolStripLabelScenario, "ToolStripLabelScenario")
        Me.ToolStripLabelScenario.Name = "ToolStripLabelScenario"
        '
        'PanelComputo
        '
        Me.PanelComputo.Controls.Add(Me.btnComputoCostoFissoStrutture)
        Me.PanelComputo.Controls.Add(Me.txtCostoFissoStrutture)
        Me.PanelComputo.Controls.Add(Me.Label106)
        Me.PanelComputo.Controls.Add(Me.Label107)
        resources.ApplyResources(Me.PanelComputo, "PanelComputo")
        Me.PanelComputo.Name = "PanelComputo"
        '
        'btnComputoCostoFissoStrutture
        '
        Me.btnComputoCostoFissoStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnComputoCostoFissoStrutture, "btnComputoCostoFissoStrutture")
        Me.btnComputoCostoFissoStrutture.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComputoCostoFissoStrutture.EnableMarkup = False
        Me.btnComputoCostoFissoStrutture.FadeEffect = False
        Me.btnComputoCostoFissoStrutture.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        Me.btnComputoCostoFissoStrutture.Name = "btnComputoCostoFissoStrutture"
        Me.btnComputoCostoFissoStrutture.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnComputoCostoFissoStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnComputoCostoFissoStrutture.SymbolSize = 1.0!
        Me.btnComputoCostoFissoStrutture.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'txtCostoFissoStrutture
        '
        Me.txtCostoFissoStrutture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoFissoStrutture, "txtCostoFissoStrutture")
        Me.txtCostoFissoStrutture.Name = "txtCostoFissoStrutture"
        Me.txtCostoFissoStrutture.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtCostoFissoStrutture.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Euro
        Me.txtCostoFissoStrutture.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoFissoStrutture.ValoreMaxValidazione = 0R
        Me.txtCostoFissoStrutture.ValoreMinValidazione = 0R
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'CtrConfrontaIntervento1
        '
        resources.ApplyResources(Me.CtrConfrontaIntervento1, "CtrConfrontaIntervento1")
        Me.CtrConfrontaIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrConfrontaIntervento1.daMappaInterattiva = False
        Me.CtrConfrontaIntervento1.Diagnosi = False
        Me.CtrConfrontaIntervento1.GruppiPresenti = Nothing
        Me.CtrConfrontaIntervento1.GUIDScenario = Nothing
        Me.CtrConfrontaIntervento1.Modificato = True
        Me.CtrConfrontaIntervento1.Name = "CtrConfrontaIntervento1"
        Me.CtrConfrontaIntervento1.Scenari = Nothing
        Me.CtrConfrontaIntervento1.Sostituzione = Nothing
        Me.CtrConfrontaIntervento1.TipoREN = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO
        '
        'btnChiudiPannello
        '
        Me.btnChiudiPannello.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnChiudiPannello.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnChiudiPannello, "btnChiudiPannello")
        Me.btnChiudiPannello.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChiudiPannello.Name = "btnChiudiPannello"
        Me.btnChiudiPannello.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'chkScenarioScelto192_IncludiAPE90
        '
        resources.ApplyResources(Me.chkScenarioScelto192_IncludiAPE90, "chkScenarioScelto192_IncludiAPE90")
        Me.chkScenarioScelto192_IncludiAPE90.Name = "chkScenarioScelto192_IncludiAPE90"
        Me.ToolTip1.SetToolTip(Me.chkScenarioScelto192_IncludiAPE90, resources.GetString("chkScenarioScelto192_IncludiAPE90.ToolTip"))
        Me.chkScenarioScelto192_IncludiAPE90.UseVisualStyleBackColor = True
        '
        'cmbREN
        '
        resources.ApplyResources(Me.cmbREN, "cmbREN")
        Me.cmbREN.DisplayMember = "Text"
        Me.cmbREN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbREN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbREN.ForeColor = System.Drawing.Color.Black
        Me.cmbREN.FormattingEnabled = True
        Me.cmbREN.Name = "cmbREN"
        Me.cmbREN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbREN, resources.GetString("cmbREN.ToolTip"))
        '
        'chkRistrImportante90
        '
        resources.ApplyResources(Me.chkRistrImportante90, "chkRistrImportante90")
        Me.chkRistrImportante90.Name = "chkRistrImportante90"
        Me.ToolTip1.SetToolTip(Me.chkRistrImportante90, resources.GetString("chkRistrImportante90.ToolTip"))
        Me.chkRistrImportante90.UseVisualStyleBackColor = True
        '
        'btnSpotlight
        '
        Me.btnSpotlight.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSpotlight, "btnSpotlight")
        Me.btnSpotlight.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSpotlight.FocusCuesEnabled = False
        Me.btnSpotlight.Name = "btnSpotlight"
        Me.btnSpotlight.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnSpotlight, resources.GetString("btnSpotlight.ToolTip"))
        '
        'TableLayoutPanelTitolo
        '
        resources.ApplyResources(Me.TableLayoutPanelTitolo, "TableLayoutPanelTitolo")
        Me.TableLayoutPanelTitolo.Controls.Add(Me.chkRistrImportante90, 4, 0)
        Me.TableLayoutPanelTitolo.Controls.Add(Me.cmbREN, 1, 0)
        Me.TableLayoutPanelTitolo.Controls.Add(Me.chkScenarioScelto192_IncludiAPE90, 3, 0)
        Me.TableLayoutPanelTitolo.Controls.Add(Me.PanelNome, 0, 0)
        Me.TableLayoutPanelTitolo.Controls.Add(Me.btnSpotlight, 5, 0)
        Me.TableLayoutPanelTitolo.Name = "TableLayoutPanelTitolo"
        '
        'PanelNome
        '
        Me.PanelNome.Controls.Add(Me.txtNome)
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Name = "PanelNome"
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        '
        'TableLayoutPanelMain
        '
        resources.ApplyResources(Me.TableLayoutPanelMain, "TableLayoutPanelMain")
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelPrincipale, 0, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanelTitolo, 0, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanelDescrizione, 0, 1)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        '
        'PanelPrincipale
        '
        Me.PanelPrincipale.Controls.Add(Me.SplitContainerMain)
        resources.ApplyResources(Me.PanelPrincipale, "PanelPrincipale")
        Me.PanelPrincipale.Name = "PanelPrincipale"
        '
        'TableLayoutPanelDescrizione
        '
        resources.ApplyResources(Me.TableLayoutPanelDescrizione, "TableLayoutPanelDescrizione")
        Me.TableLayoutPanelDescrizione.Controls.Add(Me.PanelDescrizione, 0, 0)
        Me.TableLayoutPanelDescrizione.Name = "TableLayoutPanelDescrizione"
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.Controls.Add(Me.txtDescrizioneSostituzione)
        resources.ApplyResources(Me.PanelDescrizione, "PanelDescrizione")
        Me.PanelDescrizione.Name = "PanelDescrizione"
        '
        'txtDescrizioneSostituzione
        '
        Me.txtDescrizioneSostituzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizioneSostituzione.Border.Class = "TextBoxBorder"
        Me.txtDescrizioneSostituzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizioneSostituzione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDescrizioneSostituzione, "txtDescrizioneSostituzione")
        Me.txtDescrizioneSostituzione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizioneSostituzione.Name = "txtDescrizioneSostituzione"
        Me.txtDescrizioneSostituzione.PreventEnterBeep = True
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'btnSelezionaSuperbonus
        '
        Me.btnSelezionaSuperbonus.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaSuperbonus.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaSuperbonus.FocusCuesEnabled = False
        Me.btnSelezionaSuperbonus.Image = My.Resources.Resources.vista1
        Me.btnSelezionaSuperbonus.ImageFixedSize = New System.Drawing.Size(29, 21)
        Me.btnSelezionaSuperbonus.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.btnSelezionaSuperbonus, "btnSelezionaSuperbonus")
        Me.btnSelezionaSuperbonus.Name = "btnSelezionaSuperbonus"
        Me.btnSelezionaSuperbonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnSelezionaClassico
        '
        Me.btnSelezionaClassico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaClassico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaClassico.FocusCuesEnabled = False
        Me.btnSelezionaClassico.Image = My.Resources.Resources.vista2
        Me.btnSelezionaClassico.ImageFixedSize = New System.Drawing.Size(29, 21)
        Me.btnSelezionaClassico.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.btnSelezionaClassico, "btnSelezionaClassico")
        Me.btnSelezionaClassico.Name = "btnSelezionaClassico"
        Me.btnSelezionaClassico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.PanelHelp)
        Me.PanelBottom.Controls.Add(Me.Cancel_Button)
        Me.PanelBottom.Controls.Add(Me.btnSelezionaSuperbonus)
        Me.PanelBottom.Controls.Add(Me.OK_Button)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'PanelHelp
        '
        resources.ApplyResources(Me.PanelHelp, "PanelHelp")
        Me.PanelHelp.Controls.Add(Me.ButtonX1)
        Me.PanelHelp.Controls.Add(Me.ButtonX2)
        Me.PanelHelp.Name = "PanelHelp"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = My.Resources.Resources.info_pdf_16
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmConfronta_Scenario
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnSelezionaClassico)
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.Controls.Add(Me.PanelBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfronta_Scenario"
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.PerformLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PanelSostituzioni.ResumeLayout(False)
        Me.PanelSostituzioni.PerformLayout()
        Me.PanelMateriali_Aggiorna.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelComputo.ResumeLayout(False)
        Me.PanelComputo.PerformLayout()
        Me.TableLayoutPanelTitolo.ResumeLayout(False)
        Me.TableLayoutPanelTitolo.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.PanelPrincipale.ResumeLayout(False)
        Me.TableLayoutPanelDescrizione.ResumeLayout(False)
        Me.PanelDescrizione.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.PanelHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
