Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrBACS))
        Me.ExpandablePanelH = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblH = New System.Windows.Forms.TableLayoutPanel()
        Me.lblH_ClasseDistribuzioneBilanciamento = New System.Windows.Forms.Label()
        Me.cmbH_DistribuzioneBilanciamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkH_TES = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblH_ClasseControlloTABS = New System.Windows.Forms.Label()
        Me.lblH_ClasseControlloEmissione = New System.Windows.Forms.Label()
        Me.cmbH_ControlloTABS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_ControlloEmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_RegolazioneAcqua = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_ControlloCircolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_ControlloIntermittente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_GenerazioneCaldaie = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_GenerazionePDC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_GenerazioneUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_GestioneSequenziale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH_TES = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblH_ClasseGestioneSequenziale = New System.Windows.Forms.Label()
        Me.lblH_ClasseGenerazioneUnita = New System.Windows.Forms.Label()
        Me.lblH_ClasseGenerazionePDC = New System.Windows.Forms.Label()
        Me.lblH_ClasseGenerazioneCaldaie = New System.Windows.Forms.Label()
        Me.lblH_ClasseControlloIntermittente = New System.Windows.Forms.Label()
        Me.lblH_ClasseControlloCircolazione = New System.Windows.Forms.Label()
        Me.lblH_ClasseRegolazioneAcqua = New System.Windows.Forms.Label()
        Me.lblH_ClasseTES = New System.Windows.Forms.Label()
        Me.lblH_Classe = New System.Windows.Forms.Label()
        Me.chkH_ControlloEmissione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_ControlloTABS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_RegolazioneAcqua = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_ControlloCircolazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_ControlloIntermittente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_GenerazioneCaldaie = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_GenerazionePDC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_GenerazioneUnita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_GestioneSequenziale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_DistribuzioneBilanciamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelW = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblW = New System.Windows.Forms.TableLayoutPanel()
        Me.chkW_ControlloCircolazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblW_ClasseControlloGeneratore = New System.Windows.Forms.Label()
        Me.lblW_ClasseControlloPDC = New System.Windows.Forms.Label()
        Me.cmbW_ControlloGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbW_ControlloPDC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbW_ControlloCollettore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbW_ControlloCircolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblW_ClasseControlloCircolazione = New System.Windows.Forms.Label()
        Me.lblW_ClasseControlloCollettore = New System.Windows.Forms.Label()
        Me.lblW_Classe = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkW_ControlloPDC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkW_ControlloGeneratore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkW_ControlloCollettore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelC = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblC = New System.Windows.Forms.TableLayoutPanel()
        Me.lblC_ClasseTES = New System.Windows.Forms.Label()
        Me.lblC_ClasseDistribuzioneBilanciamento = New System.Windows.Forms.Label()
        Me.cmbC_TES = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_DistribuzioneBilanciamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkC_TES = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_GestioneSequenziale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblC_ClasseControlloTABS = New System.Windows.Forms.Label()
        Me.lblC_ClasseControlloEmissione = New System.Windows.Forms.Label()
        Me.cmbC_ControlloTABS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_ControlloEmissione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_RegolazioneAcqua = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_ControlloDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_ControlloIntermittente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_Interlock = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_ControlloGeneratori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbC_GestioneSequenziale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblC_ClasseGestioneSequenziale = New System.Windows.Forms.Label()
        Me.lblC_ClasseControlloGeneratori = New System.Windows.Forms.Label()
        Me.lblC_ClasseInterlock = New System.Windows.Forms.Label()
        Me.lblC_ClasseControlloIntermittente = New System.Windows.Forms.Label()
        Me.lblC_ClasseControlloDistribuzione = New System.Windows.Forms.Label()
        Me.lblC_ClasseRegolazioneAcqua = New System.Windows.Forms.Label()
        Me.lblC_Classe = New System.Windows.Forms.Label()
        Me.chkC_ControlloEmissione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_ControlloTABS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_RegolazioneAcqua = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_ControlloDistribuzione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_ControlloIntermittente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_Interlock = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_ControlloGeneratori = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkC_DistribuzioneBilanciamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelV = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblV = New System.Windows.Forms.TableLayoutPanel()
        Me.chkV_Umidita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblV_ClasseTuttaria = New System.Windows.Forms.Label()
        Me.lblV_ClassePortata = New System.Windows.Forms.Label()
        Me.cmbV_Tuttaria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Portata = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Misto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_PortataEsterna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Uta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Antighiaccio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Recuperatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Freecooling = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Taria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbV_Umidita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblV_ClasseTaria = New System.Windows.Forms.Label()
        Me.lblV_ClasseFreecooling = New System.Windows.Forms.Label()
        Me.lblV_ClasseRecuperatore = New System.Windows.Forms.Label()
        Me.lblV_ClasseAntighiaccio = New System.Windows.Forms.Label()
        Me.lblV_ClasseUta = New System.Windows.Forms.Label()
        Me.lblV_ClassePortataEsterna = New System.Windows.Forms.Label()
        Me.lblV_ClasseMisto = New System.Windows.Forms.Label()
        Me.lblV_ClasseUmidita = New System.Windows.Forms.Label()
        Me.lblV_Classe = New System.Windows.Forms.Label()
        Me.chkV_Portata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Tuttaria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Misto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_PortataEsterna = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Uta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Antighiaccio = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Recuperatore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Freecooling = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkV_Taria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelL = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblL = New System.Windows.Forms.TableLayoutPanel()
        Me.chkL_Naturale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblL_ClasseOccupanti = New System.Windows.Forms.Label()
        Me.cmbL_Occupanti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbL_Naturale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblL_ClasseNaturale = New System.Windows.Forms.Label()
        Me.lblL_Classe = New System.Windows.Forms.Label()
        Me.chkL_Occupanti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelFin = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblFin = New System.Windows.Forms.TableLayoutPanel()
        Me.chkFin_Aperture = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbFin_Aperture = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblFin_ClasseAperture = New System.Windows.Forms.Label()
        Me.lblFin_Classe = New System.Windows.Forms.Label()
        Me.ExpandablePanelTBM = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblTBM = New System.Windows.Forms.TableLayoutPanel()
        Me.chkTBM_Smartgrid = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblTBM_ClasseTexe = New System.Windows.Forms.Label()
        Me.lblTBM_ClasseSetpoint = New System.Windows.Forms.Label()
        Me.cmbTBM_Texe = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTBM_Setpoint = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTBM_Guasti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTBM_Report = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTBM_ClasseReport = New System.Windows.Forms.Label()
        Me.lblTBM_ClasseGuasti = New System.Windows.Forms.Label()
        Me.lblTBM_Classe = New System.Windows.Forms.Label()
        Me.cmbTBM_Produzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTBM_Recupero = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTBM_Smartgrid = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTBM_ClasseProduzione = New System.Windows.Forms.Label()
        Me.lblTBM_ClasseRecupero = New System.Windows.Forms.Label()
        Me.lblTBM_ClasseSmartgrid = New System.Windows.Forms.Label()
        Me.chkTBM_Setpoint = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTBM_Texe = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTBM_Guasti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTBM_Report = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTBM_Produzione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTBM_Recupero = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelOpzioni = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkC_inerzia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkH_inerzia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkResidenziale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelH.SuspendLayout()
        Me.tblH.SuspendLayout()
        Me.ExpandablePanelW.SuspendLayout()
        Me.tblW.SuspendLayout()
        Me.ExpandablePanelC.SuspendLayout()
        Me.tblC.SuspendLayout()
        Me.ExpandablePanelV.SuspendLayout()
        Me.tblV.SuspendLayout()
        Me.ExpandablePanelL.SuspendLayout()
        Me.tblL.SuspendLayout()
        Me.ExpandablePanelFin.SuspendLayout()
        Me.tblFin.SuspendLayout()
        Me.ExpandablePanelTBM.SuspendLayout()
        Me.tblTBM.SuspendLayout()
        Me.ExpandablePanelOpzioni.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        'ExpandablePanelH
        resources.ApplyResources(Me.ExpandablePanelH, "ExpandablePanelH")
        Me.ExpandablePanelH.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelH.Controls.Add(Me.tblH)
        Me.ExpandablePanelH.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelH.ExpandOnTitleClick = True
        Me.ExpandablePanelH.Name = "ExpandablePanelH"
        Me.ExpandablePanelH.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelH.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelH.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelH.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelH.Style.GradientAngle = 90
        Me.ExpandablePanelH.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelH.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelH.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelH.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelH.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelH.TitleStyle.GradientAngle = 90
        'tblH
        resources.ApplyResources(Me.tblH, "tblH")
        Me.tblH.BackColor = System.Drawing.Color.White
        Me.tblH.Controls.Add(Me.lblH_ClasseDistribuzioneBilanciamento, 2, 5)
        Me.tblH.Controls.Add(Me.cmbH_DistribuzioneBilanciamento, 1, 5)
        Me.tblH.Controls.Add(Me.chkH_TES, 0, 11)
        Me.tblH.Controls.Add(Me.lblH_ClasseControlloTABS, 2, 2)
        Me.tblH.Controls.Add(Me.lblH_ClasseControlloEmissione, 2, 1)
        Me.tblH.Controls.Add(Me.cmbH_ControlloTABS, 1, 2)
        Me.tblH.Controls.Add(Me.cmbH_ControlloEmissione, 1, 1)
        Me.tblH.Controls.Add(Me.cmbH_RegolazioneAcqua, 1, 3)
        Me.tblH.Controls.Add(Me.cmbH_ControlloCircolazione, 1, 4)
        Me.tblH.Controls.Add(Me.cmbH_ControlloIntermittente, 1, 6)
        Me.tblH.Controls.Add(Me.cmbH_GenerazioneCaldaie, 1, 7)
        Me.tblH.Controls.Add(Me.cmbH_GenerazionePDC, 1, 8)
        Me.tblH.Controls.Add(Me.cmbH_GenerazioneUnita, 1, 9)
        Me.tblH.Controls.Add(Me.cmbH_GestioneSequenziale, 1, 10)
        Me.tblH.Controls.Add(Me.cmbH_TES, 1, 11)
        Me.tblH.Controls.Add(Me.lblH_ClasseGestioneSequenziale, 2, 10)
        Me.tblH.Controls.Add(Me.lblH_ClasseGenerazioneUnita, 2, 9)
        Me.tblH.Controls.Add(Me.lblH_ClasseGenerazionePDC, 2, 8)
        Me.tblH.Controls.Add(Me.lblH_ClasseGenerazioneCaldaie, 2, 7)
        Me.tblH.Controls.Add(Me.lblH_ClasseControlloIntermittente, 2, 6)
        Me.tblH.Controls.Add(Me.lblH_ClasseControlloCircolazione, 2, 4)
        Me.tblH.Controls.Add(Me.lblH_ClasseRegolazioneAcqua, 2, 3)
        Me.tblH.Controls.Add(Me.lblH_ClasseTES, 2, 11)
        Me.tblH.Controls.Add(Me.lblH_Classe, 2, 0)
        Me.tblH.Controls.Add(Me.chkH_ControlloEmissione, 0, 1)
        Me.tblH.Controls.Add(Me.chkH_ControlloTABS, 0, 2)
        Me.tblH.Controls.Add(Me.chkH_RegolazioneAcqua, 0, 3)
        Me.tblH.Controls.Add(Me.chkH_ControlloCircolazione, 0, 4)
        Me.tblH.Controls.Add(Me.chkH_ControlloIntermittente, 0, 6)
        Me.tblH.Controls.Add(Me.chkH_GenerazioneCaldaie, 0, 7)
        Me.tblH.Controls.Add(Me.chkH_GenerazionePDC, 0, 8)
        Me.tblH.Controls.Add(Me.chkH_GenerazioneUnita, 0, 9)
        Me.tblH.Controls.Add(Me.chkH_GestioneSequenziale, 0, 10)
        Me.tblH.Controls.Add(Me.chkH_DistribuzioneBilanciamento, 0, 5)
        Me.tblH.Name = "tblH"
        'lblH_ClasseDistribuzioneBilanciamento
        resources.ApplyResources(Me.lblH_ClasseDistribuzioneBilanciamento, "lblH_ClasseDistribuzioneBilanciamento")
        Me.lblH_ClasseDistribuzioneBilanciamento.Name = "lblH_ClasseDistribuzioneBilanciamento"
        'cmbH_DistribuzioneBilanciamento
        resources.ApplyResources(Me.cmbH_DistribuzioneBilanciamento, "cmbH_DistribuzioneBilanciamento")
        Me.cmbH_DistribuzioneBilanciamento.DisplayMember = "Text"
        Me.cmbH_DistribuzioneBilanciamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_DistribuzioneBilanciamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_DistribuzioneBilanciamento.ForeColor = System.Drawing.Color.Black
        Me.cmbH_DistribuzioneBilanciamento.FormattingEnabled = True
        Me.cmbH_DistribuzioneBilanciamento.Name = "cmbH_DistribuzioneBilanciamento"
        Me.cmbH_DistribuzioneBilanciamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_TES
        resources.ApplyResources(Me.chkH_TES, "chkH_TES")
        Me.chkH_TES.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_TES.Checked = True
        Me.chkH_TES.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_TES.CheckValue = "Y"
        Me.chkH_TES.FocusCuesEnabled = False
        Me.chkH_TES.Name = "chkH_TES"
        Me.chkH_TES.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblH_ClasseControlloTABS
        resources.ApplyResources(Me.lblH_ClasseControlloTABS, "lblH_ClasseControlloTABS")
        Me.lblH_ClasseControlloTABS.Name = "lblH_ClasseControlloTABS"
        'lblH_ClasseControlloEmissione
        resources.ApplyResources(Me.lblH_ClasseControlloEmissione, "lblH_ClasseControlloEmissione")
        Me.lblH_ClasseControlloEmissione.Name = "lblH_ClasseControlloEmissione"
        'cmbH_ControlloTABS
        resources.ApplyResources(Me.cmbH_ControlloTABS, "cmbH_ControlloTABS")
        Me.cmbH_ControlloTABS.DisplayMember = "Text"
        Me.cmbH_ControlloTABS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_ControlloTABS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_ControlloTABS.ForeColor = System.Drawing.Color.Black
        Me.cmbH_ControlloTABS.FormattingEnabled = True
        Me.cmbH_ControlloTABS.Name = "cmbH_ControlloTABS"
        Me.cmbH_ControlloTABS.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_ControlloEmissione
        resources.ApplyResources(Me.cmbH_ControlloEmissione, "cmbH_ControlloEmissione")
        Me.cmbH_ControlloEmissione.DisplayMember = "Text"
        Me.cmbH_ControlloEmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_ControlloEmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_ControlloEmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbH_ControlloEmissione.FormattingEnabled = True
        Me.cmbH_ControlloEmissione.Name = "cmbH_ControlloEmissione"
        Me.cmbH_ControlloEmissione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_RegolazioneAcqua
        resources.ApplyResources(Me.cmbH_RegolazioneAcqua, "cmbH_RegolazioneAcqua")
        Me.cmbH_RegolazioneAcqua.DisplayMember = "Text"
        Me.cmbH_RegolazioneAcqua.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_RegolazioneAcqua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_RegolazioneAcqua.ForeColor = System.Drawing.Color.Black
        Me.cmbH_RegolazioneAcqua.FormattingEnabled = True
        Me.cmbH_RegolazioneAcqua.Name = "cmbH_RegolazioneAcqua"
        Me.cmbH_RegolazioneAcqua.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_ControlloCircolazione
        resources.ApplyResources(Me.cmbH_ControlloCircolazione, "cmbH_ControlloCircolazione")
        Me.cmbH_ControlloCircolazione.DisplayMember = "Text"
        Me.cmbH_ControlloCircolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_ControlloCircolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_ControlloCircolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbH_ControlloCircolazione.FormattingEnabled = True
        Me.cmbH_ControlloCircolazione.Name = "cmbH_ControlloCircolazione"
        Me.cmbH_ControlloCircolazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_ControlloIntermittente
        resources.ApplyResources(Me.cmbH_ControlloIntermittente, "cmbH_ControlloIntermittente")
        Me.cmbH_ControlloIntermittente.DisplayMember = "Text"
        Me.cmbH_ControlloIntermittente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_ControlloIntermittente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_ControlloIntermittente.ForeColor = System.Drawing.Color.Black
        Me.cmbH_ControlloIntermittente.FormattingEnabled = True
        Me.cmbH_ControlloIntermittente.Name = "cmbH_ControlloIntermittente"
        Me.cmbH_ControlloIntermittente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_GenerazioneCaldaie
        resources.ApplyResources(Me.cmbH_GenerazioneCaldaie, "cmbH_GenerazioneCaldaie")
        Me.cmbH_GenerazioneCaldaie.DisplayMember = "Text"
        Me.cmbH_GenerazioneCaldaie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_GenerazioneCaldaie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_GenerazioneCaldaie.ForeColor = System.Drawing.Color.Black
        Me.cmbH_GenerazioneCaldaie.FormattingEnabled = True
        Me.cmbH_GenerazioneCaldaie.Name = "cmbH_GenerazioneCaldaie"
        Me.cmbH_GenerazioneCaldaie.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_GenerazionePDC
        resources.ApplyResources(Me.cmbH_GenerazionePDC, "cmbH_GenerazionePDC")
        Me.cmbH_GenerazionePDC.DisplayMember = "Text"
        Me.cmbH_GenerazionePDC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_GenerazionePDC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_GenerazionePDC.ForeColor = System.Drawing.Color.Black
        Me.cmbH_GenerazionePDC.FormattingEnabled = True
        Me.cmbH_GenerazionePDC.Name = "cmbH_GenerazionePDC"
        Me.cmbH_GenerazionePDC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_GenerazioneUnita
        resources.ApplyResources(Me.cmbH_GenerazioneUnita, "cmbH_GenerazioneUnita")
        Me.cmbH_GenerazioneUnita.DisplayMember = "Text"
        Me.cmbH_GenerazioneUnita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_GenerazioneUnita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_GenerazioneUnita.ForeColor = System.Drawing.Color.Black
        Me.cmbH_GenerazioneUnita.FormattingEnabled = True
        Me.cmbH_GenerazioneUnita.Name = "cmbH_GenerazioneUnita"
        Me.cmbH_GenerazioneUnita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_GestioneSequenziale
        resources.ApplyResources(Me.cmbH_GestioneSequenziale, "cmbH_GestioneSequenziale")
        Me.cmbH_GestioneSequenziale.DisplayMember = "Text"
        Me.cmbH_GestioneSequenziale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_GestioneSequenziale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_GestioneSequenziale.ForeColor = System.Drawing.Color.Black
        Me.cmbH_GestioneSequenziale.FormattingEnabled = True
        Me.cmbH_GestioneSequenziale.Name = "cmbH_GestioneSequenziale"
        Me.cmbH_GestioneSequenziale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbH_TES
        resources.ApplyResources(Me.cmbH_TES, "cmbH_TES")
        Me.cmbH_TES.DisplayMember = "Text"
        Me.cmbH_TES.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH_TES.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH_TES.ForeColor = System.Drawing.Color.Black
        Me.cmbH_TES.FormattingEnabled = True
        Me.cmbH_TES.Name = "cmbH_TES"
        Me.cmbH_TES.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblH_ClasseGestioneSequenziale
        resources.ApplyResources(Me.lblH_ClasseGestioneSequenziale, "lblH_ClasseGestioneSequenziale")
        Me.lblH_ClasseGestioneSequenziale.Name = "lblH_ClasseGestioneSequenziale"
        'lblH_ClasseGenerazioneUnita
        resources.ApplyResources(Me.lblH_ClasseGenerazioneUnita, "lblH_ClasseGenerazioneUnita")
        Me.lblH_ClasseGenerazioneUnita.Name = "lblH_ClasseGenerazioneUnita"
        'lblH_ClasseGenerazionePDC
        resources.ApplyResources(Me.lblH_ClasseGenerazionePDC, "lblH_ClasseGenerazionePDC")
        Me.lblH_ClasseGenerazionePDC.Name = "lblH_ClasseGenerazionePDC"
        'lblH_ClasseGenerazioneCaldaie
        resources.ApplyResources(Me.lblH_ClasseGenerazioneCaldaie, "lblH_ClasseGenerazioneCaldaie")
        Me.lblH_ClasseGenerazioneCaldaie.Name = "lblH_ClasseGenerazioneCaldaie"
        'lblH_ClasseControlloIntermittente
        resources.ApplyResources(Me.lblH_ClasseControlloIntermittente, "lblH_ClasseControlloIntermittente")
        Me.lblH_ClasseControlloIntermittente.Name = "lblH_ClasseControlloIntermittente"
        'lblH_ClasseControlloCircolazione
        resources.ApplyResources(Me.lblH_ClasseControlloCircolazione, "lblH_ClasseControlloCircolazione")
        Me.lblH_ClasseControlloCircolazione.Name = "lblH_ClasseControlloCircolazione"
        'lblH_ClasseRegolazioneAcqua
        resources.ApplyResources(Me.lblH_ClasseRegolazioneAcqua, "lblH_ClasseRegolazioneAcqua")
        Me.lblH_ClasseRegolazioneAcqua.Name = "lblH_ClasseRegolazioneAcqua"
        'lblH_ClasseTES
        resources.ApplyResources(Me.lblH_ClasseTES, "lblH_ClasseTES")
        Me.lblH_ClasseTES.Name = "lblH_ClasseTES"
        'lblH_Classe
        resources.ApplyResources(Me.lblH_Classe, "lblH_Classe")
        Me.lblH_Classe.Name = "lblH_Classe"
        'chkH_ControlloEmissione
        resources.ApplyResources(Me.chkH_ControlloEmissione, "chkH_ControlloEmissione")
        Me.chkH_ControlloEmissione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_ControlloEmissione.Checked = True
        Me.chkH_ControlloEmissione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_ControlloEmissione.CheckValue = "Y"
        Me.chkH_ControlloEmissione.FocusCuesEnabled = False
        Me.chkH_ControlloEmissione.Name = "chkH_ControlloEmissione"
        Me.chkH_ControlloEmissione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_ControlloTABS
        resources.ApplyResources(Me.chkH_ControlloTABS, "chkH_ControlloTABS")
        Me.chkH_ControlloTABS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_ControlloTABS.Checked = True
        Me.chkH_ControlloTABS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_ControlloTABS.CheckValue = "Y"
        Me.chkH_ControlloTABS.FocusCuesEnabled = False
        Me.chkH_ControlloTABS.Name = "chkH_ControlloTABS"
        Me.chkH_ControlloTABS.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_RegolazioneAcqua
        resources.ApplyResources(Me.chkH_RegolazioneAcqua, "chkH_RegolazioneAcqua")
        Me.chkH_RegolazioneAcqua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_RegolazioneAcqua.Checked = True
        Me.chkH_RegolazioneAcqua.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_RegolazioneAcqua.CheckValue = "Y"
        Me.chkH_RegolazioneAcqua.FocusCuesEnabled = False
        Me.chkH_RegolazioneAcqua.Name = "chkH_RegolazioneAcqua"
        Me.chkH_RegolazioneAcqua.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_ControlloCircolazione
        resources.ApplyResources(Me.chkH_ControlloCircolazione, "chkH_ControlloCircolazione")
        Me.chkH_ControlloCircolazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_ControlloCircolazione.Checked = True
        Me.chkH_ControlloCircolazione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_ControlloCircolazione.CheckValue = "Y"
        Me.chkH_ControlloCircolazione.FocusCuesEnabled = False
        Me.chkH_ControlloCircolazione.Name = "chkH_ControlloCircolazione"
        Me.chkH_ControlloCircolazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_ControlloIntermittente
        resources.ApplyResources(Me.chkH_ControlloIntermittente, "chkH_ControlloIntermittente")
        Me.chkH_ControlloIntermittente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_ControlloIntermittente.Checked = True
        Me.chkH_ControlloIntermittente.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_ControlloIntermittente.CheckValue = "Y"
        Me.chkH_ControlloIntermittente.FocusCuesEnabled = False
        Me.chkH_ControlloIntermittente.Name = "chkH_ControlloIntermittente"
        Me.chkH_ControlloIntermittente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_GenerazioneCaldaie
        resources.ApplyResources(Me.chkH_GenerazioneCaldaie, "chkH_GenerazioneCaldaie")
        Me.chkH_GenerazioneCaldaie.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_GenerazioneCaldaie.Checked = True
        Me.chkH_GenerazioneCaldaie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_GenerazioneCaldaie.CheckValue = "Y"
        Me.chkH_GenerazioneCaldaie.FocusCuesEnabled = False
        Me.chkH_GenerazioneCaldaie.Name = "chkH_GenerazioneCaldaie"
        Me.chkH_GenerazioneCaldaie.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_GenerazionePDC
        resources.ApplyResources(Me.chkH_GenerazionePDC, "chkH_GenerazionePDC")
        Me.chkH_GenerazionePDC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_GenerazionePDC.Checked = True
        Me.chkH_GenerazionePDC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_GenerazionePDC.CheckValue = "Y"
        Me.chkH_GenerazionePDC.FocusCuesEnabled = False
        Me.chkH_GenerazionePDC.Name = "chkH_GenerazionePDC"
        Me.chkH_GenerazionePDC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_GenerazioneUnita
        resources.ApplyResources(Me.chkH_GenerazioneUnita, "chkH_GenerazioneUnita")
        Me.chkH_GenerazioneUnita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_GenerazioneUnita.Checked = True
        Me.chkH_GenerazioneUnita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_GenerazioneUnita.CheckValue = "Y"
        Me.chkH_GenerazioneUnita.FocusCuesEnabled = False
        Me.chkH_GenerazioneUnita.Name = "chkH_GenerazioneUnita"
        Me.chkH_GenerazioneUnita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_GestioneSequenziale
        resources.ApplyResources(Me.chkH_GestioneSequenziale, "chkH_GestioneSequenziale")
        Me.chkH_GestioneSequenziale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_GestioneSequenziale.Checked = True
        Me.chkH_GestioneSequenziale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_GestioneSequenziale.CheckValue = "Y"
        Me.chkH_GestioneSequenziale.FocusCuesEnabled = False
        Me.chkH_GestioneSequenziale.Name = "chkH_GestioneSequenziale"
        Me.chkH_GestioneSequenziale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_DistribuzioneBilanciamento
        resources.ApplyResources(Me.chkH_DistribuzioneBilanciamento, "chkH_DistribuzioneBilanciamento")
        Me.chkH_DistribuzioneBilanciamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_DistribuzioneBilanciamento.Checked = True
        Me.chkH_DistribuzioneBilanciamento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_DistribuzioneBilanciamento.CheckValue = "Y"
        Me.chkH_DistribuzioneBilanciamento.FocusCuesEnabled = False
        Me.chkH_DistribuzioneBilanciamento.Name = "chkH_DistribuzioneBilanciamento"
        Me.chkH_DistribuzioneBilanciamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelW
        resources.ApplyResources(Me.ExpandablePanelW, "ExpandablePanelW")
        Me.ExpandablePanelW.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelW.Controls.Add(Me.tblW)
        Me.ExpandablePanelW.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelW.ExpandOnTitleClick = True
        Me.ExpandablePanelW.Name = "ExpandablePanelW"
        Me.ExpandablePanelW.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelW.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelW.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelW.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelW.Style.GradientAngle = 90
        Me.ExpandablePanelW.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelW.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelW.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelW.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelW.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelW.TitleStyle.GradientAngle = 90
        'tblW
        resources.ApplyResources(Me.tblW, "tblW")
        Me.tblW.BackColor = System.Drawing.Color.White
        Me.tblW.Controls.Add(Me.chkW_ControlloCircolazione, 0, 4)
        Me.tblW.Controls.Add(Me.lblW_ClasseControlloGeneratore, 2, 2)
        Me.tblW.Controls.Add(Me.lblW_ClasseControlloPDC, 2, 1)
        Me.tblW.Controls.Add(Me.cmbW_ControlloGeneratore, 1, 2)
        Me.tblW.Controls.Add(Me.cmbW_ControlloPDC, 1, 1)
        Me.tblW.Controls.Add(Me.cmbW_ControlloCollettore, 1, 3)
        Me.tblW.Controls.Add(Me.cmbW_ControlloCircolazione, 1, 4)
        Me.tblW.Controls.Add(Me.lblW_ClasseControlloCircolazione, 2, 4)
        Me.tblW.Controls.Add(Me.lblW_ClasseControlloCollettore, 2, 3)
        Me.tblW.Controls.Add(Me.lblW_Classe, 2, 0)
        Me.tblW.Controls.Add(Me.Label1, 0, 0)
        Me.tblW.Controls.Add(Me.chkW_ControlloPDC, 0, 1)
        Me.tblW.Controls.Add(Me.chkW_ControlloGeneratore, 0, 2)
        Me.tblW.Controls.Add(Me.chkW_ControlloCollettore, 0, 3)
        Me.tblW.Name = "tblW"
        'chkW_ControlloCircolazione
        resources.ApplyResources(Me.chkW_ControlloCircolazione, "chkW_ControlloCircolazione")
        Me.chkW_ControlloCircolazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkW_ControlloCircolazione.Checked = True
        Me.chkW_ControlloCircolazione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkW_ControlloCircolazione.CheckValue = "Y"
        Me.chkW_ControlloCircolazione.FocusCuesEnabled = False
        Me.chkW_ControlloCircolazione.Name = "chkW_ControlloCircolazione"
        Me.chkW_ControlloCircolazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblW_ClasseControlloGeneratore
        resources.ApplyResources(Me.lblW_ClasseControlloGeneratore, "lblW_ClasseControlloGeneratore")
        Me.lblW_ClasseControlloGeneratore.Name = "lblW_ClasseControlloGeneratore"
        'lblW_ClasseControlloPDC
        resources.ApplyResources(Me.lblW_ClasseControlloPDC, "lblW_ClasseControlloPDC")
        Me.lblW_ClasseControlloPDC.Name = "lblW_ClasseControlloPDC"
        'cmbW_ControlloGeneratore
        resources.ApplyResources(Me.cmbW_ControlloGeneratore, "cmbW_ControlloGeneratore")
        Me.cmbW_ControlloGeneratore.DisplayMember = "Text"
        Me.cmbW_ControlloGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbW_ControlloGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbW_ControlloGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbW_ControlloGeneratore.FormattingEnabled = True
        Me.cmbW_ControlloGeneratore.Name = "cmbW_ControlloGeneratore"
        Me.cmbW_ControlloGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbW_ControlloPDC
        resources.ApplyResources(Me.cmbW_ControlloPDC, "cmbW_ControlloPDC")
        Me.cmbW_ControlloPDC.DisplayMember = "Text"
        Me.cmbW_ControlloPDC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbW_ControlloPDC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbW_ControlloPDC.ForeColor = System.Drawing.Color.Black
        Me.cmbW_ControlloPDC.FormattingEnabled = True
        Me.cmbW_ControlloPDC.Name = "cmbW_ControlloPDC"
        Me.cmbW_ControlloPDC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbW_ControlloCollettore
        resources.ApplyResources(Me.cmbW_ControlloCollettore, "cmbW_ControlloCollettore")
        Me.cmbW_ControlloCollettore.DisplayMember = "Text"
        Me.cmbW_ControlloCollettore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbW_ControlloCollettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbW_ControlloCollettore.ForeColor = System.Drawing.Color.Black
        Me.cmbW_ControlloCollettore.FormattingEnabled = True
        Me.cmbW_ControlloCollettore.Name = "cmbW_ControlloCollettore"
        Me.cmbW_ControlloCollettore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbW_ControlloCircolazione
        resources.ApplyResources(Me.cmbW_ControlloCircolazione, "cmbW_ControlloCircolazione")
        Me.cmbW_ControlloCircolazione.DisplayMember = "Text"
        Me.cmbW_ControlloCircolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbW_ControlloCircolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbW_ControlloCircolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbW_ControlloCircolazione.FormattingEnabled = True
        Me.cmbW_ControlloCircolazione.Name = "cmbW_ControlloCircolazione"
        Me.cmbW_ControlloCircolazione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblW_ClasseControlloCircolazione
        resources.ApplyResources(Me.lblW_ClasseControlloCircolazione, "lblW_ClasseControlloCircolazione")
        Me.lblW_ClasseControlloCircolazione.Name = "lblW_ClasseControlloCircolazione"
        'lblW_ClasseControlloCollettore
        resources.ApplyResources(Me.lblW_ClasseControlloCollettore, "lblW_ClasseControlloCollettore")
        Me.lblW_ClasseControlloCollettore.Name = "lblW_ClasseControlloCollettore"
        'lblW_Classe
        resources.ApplyResources(Me.lblW_Classe, "lblW_Classe")
        Me.lblW_Classe.Name = "lblW_Classe"
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        'chkW_ControlloPDC
        resources.ApplyResources(Me.chkW_ControlloPDC, "chkW_ControlloPDC")
        Me.chkW_ControlloPDC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkW_ControlloPDC.Checked = True
        Me.chkW_ControlloPDC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkW_ControlloPDC.CheckValue = "Y"
        Me.chkW_ControlloPDC.FocusCuesEnabled = False
        Me.chkW_ControlloPDC.Name = "chkW_ControlloPDC"
        Me.chkW_ControlloPDC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkW_ControlloGeneratore
        resources.ApplyResources(Me.chkW_ControlloGeneratore, "chkW_ControlloGeneratore")
        Me.chkW_ControlloGeneratore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkW_ControlloGeneratore.Checked = True
        Me.chkW_ControlloGeneratore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkW_ControlloGeneratore.CheckValue = "Y"
        Me.chkW_ControlloGeneratore.FocusCuesEnabled = False
        Me.chkW_ControlloGeneratore.Name = "chkW_ControlloGeneratore"
        Me.chkW_ControlloGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkW_ControlloCollettore
        resources.ApplyResources(Me.chkW_ControlloCollettore, "chkW_ControlloCollettore")
        Me.chkW_ControlloCollettore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkW_ControlloCollettore.Checked = True
        Me.chkW_ControlloCollettore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkW_ControlloCollettore.CheckValue = "Y"
        Me.chkW_ControlloCollettore.FocusCuesEnabled = False
        Me.chkW_ControlloCollettore.Name = "chkW_ControlloCollettore"
        Me.chkW_ControlloCollettore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelC
        resources.ApplyResources(Me.ExpandablePanelC, "ExpandablePanelC")
        Me.ExpandablePanelC.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelC.Controls.Add(Me.tblC)
        Me.ExpandablePanelC.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelC.ExpandOnTitleClick = True
        Me.ExpandablePanelC.Name = "ExpandablePanelC"
        Me.ExpandablePanelC.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelC.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelC.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelC.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelC.Style.GradientAngle = 90
        Me.ExpandablePanelC.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelC.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelC.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelC.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelC.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelC.TitleStyle.GradientAngle = 90
        'tblC
        resources.ApplyResources(Me.tblC, "tblC")
        Me.tblC.BackColor = System.Drawing.Color.White
        Me.tblC.Controls.Add(Me.lblC_ClasseTES, 2, 10)
        Me.tblC.Controls.Add(Me.lblC_ClasseDistribuzioneBilanciamento, 2, 5)
        Me.tblC.Controls.Add(Me.cmbC_TES, 1, 10)
        Me.tblC.Controls.Add(Me.cmbC_DistribuzioneBilanciamento, 1, 5)
        Me.tblC.Controls.Add(Me.chkC_TES, 0, 10)
        Me.tblC.Controls.Add(Me.chkC_GestioneSequenziale, 0, 9)
        Me.tblC.Controls.Add(Me.lblC_ClasseControlloTABS, 2, 2)
        Me.tblC.Controls.Add(Me.lblC_ClasseControlloEmissione, 2, 1)
        Me.tblC.Controls.Add(Me.cmbC_ControlloTABS, 1, 2)
        Me.tblC.Controls.Add(Me.cmbC_ControlloEmissione, 1, 1)
        Me.tblC.Controls.Add(Me.cmbC_RegolazioneAcqua, 1, 3)
        Me.tblC.Controls.Add(Me.cmbC_ControlloDistribuzione, 1, 4)
        Me.tblC.Controls.Add(Me.cmbC_ControlloIntermittente, 1, 6)
        Me.tblC.Controls.Add(Me.cmbC_Interlock, 1, 7)
        Me.tblC.Controls.Add(Me.cmbC_ControlloGeneratori, 1, 8)
        Me.tblC.Controls.Add(Me.cmbC_GestioneSequenziale, 1, 9)
        Me.tblC.Controls.Add(Me.lblC_ClasseGestioneSequenziale, 2, 9)
        Me.tblC.Controls.Add(Me.lblC_ClasseControlloGeneratori, 2, 8)
        Me.tblC.Controls.Add(Me.lblC_ClasseInterlock, 2, 7)
        Me.tblC.Controls.Add(Me.lblC_ClasseControlloIntermittente, 2, 6)
        Me.tblC.Controls.Add(Me.lblC_ClasseControlloDistribuzione, 2, 4)
        Me.tblC.Controls.Add(Me.lblC_ClasseRegolazioneAcqua, 2, 3)
        Me.tblC.Controls.Add(Me.lblC_Classe, 2, 0)
        Me.tblC.Controls.Add(Me.chkC_ControlloEmissione, 0, 1)
        Me.tblC.Controls.Add(Me.chkC_ControlloTABS, 0, 2)
        Me.tblC.Controls.Add(Me.chkC_RegolazioneAcqua, 0, 3)
        Me.tblC.Controls.Add(Me.chkC_ControlloDistribuzione, 0, 4)
        Me.tblC.Controls.Add(Me.chkC_ControlloIntermittente, 0, 6)
        Me.tblC.Controls.Add(Me.chkC_Interlock, 0, 7)
        Me.tblC.Controls.Add(Me.chkC_ControlloGeneratori, 0, 8)
        Me.tblC.Controls.Add(Me.chkC_DistribuzioneBilanciamento, 0, 5)
        Me.tblC.Name = "tblC"
        'lblC_ClasseTES
        resources.ApplyResources(Me.lblC_ClasseTES, "lblC_ClasseTES")
        Me.lblC_ClasseTES.Name = "lblC_ClasseTES"
        'lblC_ClasseDistribuzioneBilanciamento
        resources.ApplyResources(Me.lblC_ClasseDistribuzioneBilanciamento, "lblC_ClasseDistribuzioneBilanciamento")
        Me.lblC_ClasseDistribuzioneBilanciamento.Name = "lblC_ClasseDistribuzioneBilanciamento"
        'cmbC_TES
        resources.ApplyResources(Me.cmbC_TES, "cmbC_TES")
        Me.cmbC_TES.DisplayMember = "Text"
        Me.cmbC_TES.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_TES.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_TES.ForeColor = System.Drawing.Color.Black
        Me.cmbC_TES.FormattingEnabled = True
        Me.cmbC_TES.Name = "cmbC_TES"
        Me.cmbC_TES.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_DistribuzioneBilanciamento
        resources.ApplyResources(Me.cmbC_DistribuzioneBilanciamento, "cmbC_DistribuzioneBilanciamento")
        Me.cmbC_DistribuzioneBilanciamento.DisplayMember = "Text"
        Me.cmbC_DistribuzioneBilanciamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_DistribuzioneBilanciamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_DistribuzioneBilanciamento.ForeColor = System.Drawing.Color.Black
        Me.cmbC_DistribuzioneBilanciamento.FormattingEnabled = True
        Me.cmbC_DistribuzioneBilanciamento.Name = "cmbC_DistribuzioneBilanciamento"
        Me.cmbC_DistribuzioneBilanciamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_TES
        resources.ApplyResources(Me.chkC_TES, "chkC_TES")
        Me.chkC_TES.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_TES.Checked = True
        Me.chkC_TES.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_TES.CheckValue = "Y"
        Me.chkC_TES.FocusCuesEnabled = False
        Me.chkC_TES.Name = "chkC_TES"
        Me.chkC_TES.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_GestioneSequenziale
        resources.ApplyResources(Me.chkC_GestioneSequenziale, "chkC_GestioneSequenziale")
        Me.chkC_GestioneSequenziale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_GestioneSequenziale.Checked = True
        Me.chkC_GestioneSequenziale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_GestioneSequenziale.CheckValue = "Y"
        Me.chkC_GestioneSequenziale.FocusCuesEnabled = False
        Me.chkC_GestioneSequenziale.Name = "chkC_GestioneSequenziale"
        Me.chkC_GestioneSequenziale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblC_ClasseControlloTABS
        resources.ApplyResources(Me.lblC_ClasseControlloTABS, "lblC_ClasseControlloTABS")
        Me.lblC_ClasseControlloTABS.Name = "lblC_ClasseControlloTABS"
        'lblC_ClasseControlloEmissione
        resources.ApplyResources(Me.lblC_ClasseControlloEmissione, "lblC_ClasseControlloEmissione")
        Me.lblC_ClasseControlloEmissione.Name = "lblC_ClasseControlloEmissione"
        'cmbC_ControlloTABS
        resources.ApplyResources(Me.cmbC_ControlloTABS, "cmbC_ControlloTABS")
        Me.cmbC_ControlloTABS.DisplayMember = "Text"
        Me.cmbC_ControlloTABS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_ControlloTABS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_ControlloTABS.ForeColor = System.Drawing.Color.Black
        Me.cmbC_ControlloTABS.FormattingEnabled = True
        Me.cmbC_ControlloTABS.Name = "cmbC_ControlloTABS"
        Me.cmbC_ControlloTABS.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_ControlloEmissione
        resources.ApplyResources(Me.cmbC_ControlloEmissione, "cmbC_ControlloEmissione")
        Me.cmbC_ControlloEmissione.DisplayMember = "Text"
        Me.cmbC_ControlloEmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_ControlloEmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_ControlloEmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbC_ControlloEmissione.FormattingEnabled = True
        Me.cmbC_ControlloEmissione.Name = "cmbC_ControlloEmissione"
        Me.cmbC_ControlloEmissione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_RegolazioneAcqua
        resources.ApplyResources(Me.cmbC_RegolazioneAcqua, "cmbC_RegolazioneAcqua")
        Me.cmbC_RegolazioneAcqua.DisplayMember = "Text"
        Me.cmbC_RegolazioneAcqua.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_RegolazioneAcqua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_RegolazioneAcqua.ForeColor = System.Drawing.Color.Black
        Me.cmbC_RegolazioneAcqua.FormattingEnabled = True
        Me.cmbC_RegolazioneAcqua.Name = "cmbC_RegolazioneAcqua"
        Me.cmbC_RegolazioneAcqua.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_ControlloDistribuzione
        resources.ApplyResources(Me.cmbC_ControlloDistribuzione, "cmbC_ControlloDistribuzione")
        Me.cmbC_ControlloDistribuzione.DisplayMember = "Text"
        Me.cmbC_ControlloDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_ControlloDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_ControlloDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbC_ControlloDistribuzione.FormattingEnabled = True
        Me.cmbC_ControlloDistribuzione.Name = "cmbC_ControlloDistribuzione"
        Me.cmbC_ControlloDistribuzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_ControlloIntermittente
        resources.ApplyResources(Me.cmbC_ControlloIntermittente, "cmbC_ControlloIntermittente")
        Me.cmbC_ControlloIntermittente.DisplayMember = "Text"
        Me.cmbC_ControlloIntermittente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_ControlloIntermittente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_ControlloIntermittente.ForeColor = System.Drawing.Color.Black
        Me.cmbC_ControlloIntermittente.FormattingEnabled = True
        Me.cmbC_ControlloIntermittente.Name = "cmbC_ControlloIntermittente"
        Me.cmbC_ControlloIntermittente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_Interlock
        resources.ApplyResources(Me.cmbC_Interlock, "cmbC_Interlock")
        Me.cmbC_Interlock.DisplayMember = "Text"
        Me.cmbC_Interlock.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_Interlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_Interlock.ForeColor = System.Drawing.Color.Black
        Me.cmbC_Interlock.FormattingEnabled = True
        Me.cmbC_Interlock.Name = "cmbC_Interlock"
        Me.cmbC_Interlock.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_ControlloGeneratori
        resources.ApplyResources(Me.cmbC_ControlloGeneratori, "cmbC_ControlloGeneratori")
        Me.cmbC_ControlloGeneratori.DisplayMember = "Text"
        Me.cmbC_ControlloGeneratori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_ControlloGeneratori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_ControlloGeneratori.ForeColor = System.Drawing.Color.Black
        Me.cmbC_ControlloGeneratori.FormattingEnabled = True
        Me.cmbC_ControlloGeneratori.Name = "cmbC_ControlloGeneratori"
        Me.cmbC_ControlloGeneratori.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbC_GestioneSequenziale
        resources.ApplyResources(Me.cmbC_GestioneSequenziale, "cmbC_GestioneSequenziale")
        Me.cmbC_GestioneSequenziale.DisplayMember = "Text"
        Me.cmbC_GestioneSequenziale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbC_GestioneSequenziale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC_GestioneSequenziale.ForeColor = System.Drawing.Color.Black
        Me.cmbC_GestioneSequenziale.FormattingEnabled = True
        Me.cmbC_GestioneSequenziale.Name = "cmbC_GestioneSequenziale"
        Me.cmbC_GestioneSequenziale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblC_ClasseGestioneSequenziale
        resources.ApplyResources(Me.lblC_ClasseGestioneSequenziale, "lblC_ClasseGestioneSequenziale")
        Me.lblC_ClasseGestioneSequenziale.Name = "lblC_ClasseGestioneSequenziale"
        'lblC_ClasseControlloGeneratori
        resources.ApplyResources(Me.lblC_ClasseControlloGeneratori, "lblC_ClasseControlloGeneratori")
        Me.lblC_ClasseControlloGeneratori.Name = "lblC_ClasseControlloGeneratori"
        'lblC_ClasseInterlock
        resources.ApplyResources(Me.lblC_ClasseInterlock, "lblC_ClasseInterlock")
        Me.lblC_ClasseInterlock.Name = "lblC_ClasseInterlock"
        'lblC_ClasseControlloIntermittente
        resources.ApplyResources(Me.lblC_ClasseControlloIntermittente, "lblC_ClasseControlloIntermittente")
        Me.lblC_ClasseControlloIntermittente.Name = "lblC_ClasseControlloIntermittente"
        'lblC_ClasseControlloDistribuzione
        resources.ApplyResources(Me.lblC_ClasseControlloDistribuzione, "lblC_ClasseControlloDistribuzione")
        Me.lblC_ClasseControlloDistribuzione.Name = "lblC_ClasseControlloDistribuzione"
        'lblC_ClasseRegolazioneAcqua
        resources.ApplyResources(Me.lblC_ClasseRegolazioneAcqua, "lblC_ClasseRegolazioneAcqua")
        Me.lblC_ClasseRegolazioneAcqua.Name = "lblC_ClasseRegolazioneAcqua"
        'lblC_Classe
        resources.ApplyResources(Me.lblC_Classe, "lblC_Classe")
        Me.lblC_Classe.Name = "lblC_Classe"
        'chkC_ControlloEmissione
        resources.ApplyResources(Me.chkC_ControlloEmissione, "chkC_ControlloEmissione")
        Me.chkC_ControlloEmissione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_ControlloEmissione.Checked = True
        Me.chkC_ControlloEmissione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_ControlloEmissione.CheckValue = "Y"
        Me.chkC_ControlloEmissione.FocusCuesEnabled = False
        Me.chkC_ControlloEmissione.Name = "chkC_ControlloEmissione"
        Me.chkC_ControlloEmissione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_ControlloTABS
        resources.ApplyResources(Me.chkC_ControlloTABS, "chkC_ControlloTABS")
        Me.chkC_ControlloTABS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_ControlloTABS.Checked = True
        Me.chkC_ControlloTABS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_ControlloTABS.CheckValue = "Y"
        Me.chkC_ControlloTABS.FocusCuesEnabled = False
        Me.chkC_ControlloTABS.Name = "chkC_ControlloTABS"
        Me.chkC_ControlloTABS.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_RegolazioneAcqua
        resources.ApplyResources(Me.chkC_RegolazioneAcqua, "chkC_RegolazioneAcqua")
        Me.chkC_RegolazioneAcqua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_RegolazioneAcqua.Checked = True
        Me.chkC_RegolazioneAcqua.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_RegolazioneAcqua.CheckValue = "Y"
        Me.chkC_RegolazioneAcqua.FocusCuesEnabled = False
        Me.chkC_RegolazioneAcqua.Name = "chkC_RegolazioneAcqua"
        Me.chkC_RegolazioneAcqua.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_ControlloDistribuzione
        resources.ApplyResources(Me.chkC_ControlloDistribuzione, "chkC_ControlloDistribuzione")
        Me.chkC_ControlloDistribuzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_ControlloDistribuzione.Checked = True
        Me.chkC_ControlloDistribuzione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_ControlloDistribuzione.CheckValue = "Y"
        Me.chkC_ControlloDistribuzione.FocusCuesEnabled = False
        Me.chkC_ControlloDistribuzione.Name = "chkC_ControlloDistribuzione"
        Me.chkC_ControlloDistribuzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_ControlloIntermittente
        resources.ApplyResources(Me.chkC_ControlloIntermittente, "chkC_ControlloIntermittente")
        Me.chkC_ControlloIntermittente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_ControlloIntermittente.Checked = True
        Me.chkC_ControlloIntermittente.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_ControlloIntermittente.CheckValue = "Y"
        Me.chkC_ControlloIntermittente.FocusCuesEnabled = False
        Me.chkC_ControlloIntermittente.Name = "chkC_ControlloIntermittente"
        Me.chkC_ControlloIntermittente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_Interlock
        resources.ApplyResources(Me.chkC_Interlock, "chkC_Interlock")
        Me.chkC_Interlock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_Interlock.Checked = True
        Me.chkC_Interlock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_Interlock.CheckValue = "Y"
        Me.chkC_Interlock.FocusCuesEnabled = False
        Me.chkC_Interlock.Name = "chkC_Interlock"
        Me.chkC_Interlock.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_ControlloGeneratori
        resources.ApplyResources(Me.chkC_ControlloGeneratori, "chkC_ControlloGeneratori")
        Me.chkC_ControlloGeneratori.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_ControlloGeneratori.Checked = True
        Me.chkC_ControlloGeneratori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_ControlloGeneratori.CheckValue = "Y"
        Me.chkC_ControlloGeneratori.FocusCuesEnabled = False
        Me.chkC_ControlloGeneratori.Name = "chkC_ControlloGeneratori"
        Me.chkC_ControlloGeneratori.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkC_DistribuzioneBilanciamento
        resources.ApplyResources(Me.chkC_DistribuzioneBilanciamento, "chkC_DistribuzioneBilanciamento")
        Me.chkC_DistribuzioneBilanciamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_DistribuzioneBilanciamento.Checked = True
        Me.chkC_DistribuzioneBilanciamento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_DistribuzioneBilanciamento.CheckValue = "Y"
        Me.chkC_DistribuzioneBilanciamento.FocusCuesEnabled = False
        Me.chkC_DistribuzioneBilanciamento.Name = "chkC_DistribuzioneBilanciamento"
        Me.chkC_DistribuzioneBilanciamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelV
        resources.ApplyResources(Me.ExpandablePanelV, "ExpandablePanelV")
        Me.ExpandablePanelV.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelV.Controls.Add(Me.tblV)
        Me.ExpandablePanelV.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelV.ExpandOnTitleClick = True
        Me.ExpandablePanelV.Name = "ExpandablePanelV"
        Me.ExpandablePanelV.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelV.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelV.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelV.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelV.Style.GradientAngle = 90
        Me.ExpandablePanelV.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelV.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelV.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelV.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelV.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelV.TitleStyle.GradientAngle = 90
        'tblV
        resources.ApplyResources(Me.tblV, "tblV")
        Me.tblV.BackColor = System.Drawing.Color.White
        Me.tblV.Controls.Add(Me.chkV_Umidita, 0, 10)
        Me.tblV.Controls.Add(Me.lblV_ClasseTuttaria, 2, 2)
        Me.tblV.Controls.Add(Me.lblV_ClassePortata, 2, 1)
        Me.tblV.Controls.Add(Me.cmbV_Tuttaria, 1, 2)
        Me.tblV.Controls.Add(Me.cmbV_Portata, 1, 1)
        Me.tblV.Controls.Add(Me.cmbV_Misto, 1, 3)
        Me.tblV.Controls.Add(Me.cmbV_PortataEsterna, 1, 4)
        Me.tblV.Controls.Add(Me.cmbV_Uta, 1, 5)
        Me.tblV.Controls.Add(Me.cmbV_Antighiaccio, 1, 6)
        Me.tblV.Controls.Add(Me.cmbV_Recuperatore, 1, 7)
        Me.tblV.Controls.Add(Me.cmbV_Freecooling, 1, 8)
        Me.tblV.Controls.Add(Me.cmbV_Taria, 1, 9)
        Me.tblV.Controls.Add(Me.cmbV_Umidita, 1, 10)
        Me.tblV.Controls.Add(Me.lblV_ClasseTaria, 2, 9)
        Me.tblV.Controls.Add(Me.lblV_ClasseFreecooling, 2, 8)
        Me.tblV.Controls.Add(Me.lblV_ClasseRecuperatore, 2, 7)
        Me.tblV.Controls.Add(Me.lblV_ClasseAntighiaccio, 2, 6)
        Me.tblV.Controls.Add(Me.lblV_ClasseUta, 2, 5)
        Me.tblV.Controls.Add(Me.lblV_ClassePortataEsterna, 2, 4)
        Me.tblV.Controls.Add(Me.lblV_ClasseMisto, 2, 3)
        Me.tblV.Controls.Add(Me.lblV_ClasseUmidita, 2, 10)
        Me.tblV.Controls.Add(Me.lblV_Classe, 2, 0)
        Me.tblV.Controls.Add(Me.chkV_Portata, 0, 1)
        Me.tblV.Controls.Add(Me.chkV_Tuttaria, 0, 2)
        Me.tblV.Controls.Add(Me.chkV_Misto, 0, 3)
        Me.tblV.Controls.Add(Me.chkV_PortataEsterna, 0, 4)
        Me.tblV.Controls.Add(Me.chkV_Uta, 0, 5)
        Me.tblV.Controls.Add(Me.chkV_Antighiaccio, 0, 6)
        Me.tblV.Controls.Add(Me.chkV_Recuperatore, 0, 7)
        Me.tblV.Controls.Add(Me.chkV_Freecooling, 0, 8)
        Me.tblV.Controls.Add(Me.chkV_Taria, 0, 9)
        Me.tblV.Name = "tblV"
        'chkV_Umidita
        resources.ApplyResources(Me.chkV_Umidita, "chkV_Umidita")
        Me.chkV_Umidita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Umidita.Checked = True
        Me.chkV_Umidita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Umidita.CheckValue = "Y"
        Me.chkV_Umidita.FocusCuesEnabled = False
        Me.chkV_Umidita.Name = "chkV_Umidita"
        Me.chkV_Umidita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblV_ClasseTuttaria
        resources.ApplyResources(Me.lblV_ClasseTuttaria, "lblV_ClasseTuttaria")
        Me.lblV_ClasseTuttaria.Name = "lblV_ClasseTuttaria"
        'lblV_ClassePortata
        resources.ApplyResources(Me.lblV_ClassePortata, "lblV_ClassePortata")
        Me.lblV_ClassePortata.Name = "lblV_ClassePortata"
        'cmbV_Tuttaria
        resources.ApplyResources(Me.cmbV_Tuttaria, "cmbV_Tuttaria")
        Me.cmbV_Tuttaria.DisplayMember = "Text"
        Me.cmbV_Tuttaria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Tuttaria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Tuttaria.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Tuttaria.FormattingEnabled = True
        Me.cmbV_Tuttaria.Name = "cmbV_Tuttaria"
        Me.cmbV_Tuttaria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Portata
        resources.ApplyResources(Me.cmbV_Portata, "cmbV_Portata")
        Me.cmbV_Portata.DisplayMember = "Text"
        Me.cmbV_Portata.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Portata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Portata.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Portata.FormattingEnabled = True
        Me.cmbV_Portata.Name = "cmbV_Portata"
        Me.cmbV_Portata.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Misto
        resources.ApplyResources(Me.cmbV_Misto, "cmbV_Misto")
        Me.cmbV_Misto.DisplayMember = "Text"
        Me.cmbV_Misto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Misto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Misto.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Misto.FormattingEnabled = True
        Me.cmbV_Misto.Name = "cmbV_Misto"
        Me.cmbV_Misto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_PortataEsterna
        resources.ApplyResources(Me.cmbV_PortataEsterna, "cmbV_PortataEsterna")
        Me.cmbV_PortataEsterna.DisplayMember = "Text"
        Me.cmbV_PortataEsterna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_PortataEsterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_PortataEsterna.ForeColor = System.Drawing.Color.Black
        Me.cmbV_PortataEsterna.FormattingEnabled = True
        Me.cmbV_PortataEsterna.Name = "cmbV_PortataEsterna"
        Me.cmbV_PortataEsterna.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Uta
        resources.ApplyResources(Me.cmbV_Uta, "cmbV_Uta")
        Me.cmbV_Uta.DisplayMember = "Text"
        Me.cmbV_Uta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Uta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Uta.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Uta.FormattingEnabled = True
        Me.cmbV_Uta.Name = "cmbV_Uta"
        Me.cmbV_Uta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Antighiaccio
        resources.ApplyResources(Me.cmbV_Antighiaccio, "cmbV_Antighiaccio")
        Me.cmbV_Antighiaccio.DisplayMember = "Text"
        Me.cmbV_Antighiaccio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Antighiaccio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Antighiaccio.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Antighiaccio.FormattingEnabled = True
        Me.cmbV_Antighiaccio.Name = "cmbV_Antighiaccio"
        Me.cmbV_Antighiaccio.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Recuperatore
        resources.ApplyResources(Me.cmbV_Recuperatore, "cmbV_Recuperatore")
        Me.cmbV_Recuperatore.DisplayMember = "Text"
        Me.cmbV_Recuperatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Recuperatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Recuperatore.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Recuperatore.FormattingEnabled = True
        Me.cmbV_Recuperatore.Name = "cmbV_Recuperatore"
        Me.cmbV_Recuperatore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Freecooling
        resources.ApplyResources(Me.cmbV_Freecooling, "cmbV_Freecooling")
        Me.cmbV_Freecooling.DisplayMember = "Text"
        Me.cmbV_Freecooling.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Freecooling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Freecooling.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Freecooling.FormattingEnabled = True
        Me.cmbV_Freecooling.Name = "cmbV_Freecooling"
        Me.cmbV_Freecooling.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Taria
        resources.ApplyResources(Me.cmbV_Taria, "cmbV_Taria")
        Me.cmbV_Taria.DisplayMember = "Text"
        Me.cmbV_Taria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Taria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Taria.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Taria.FormattingEnabled = True
        Me.cmbV_Taria.Name = "cmbV_Taria"
        Me.cmbV_Taria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbV_Umidita
        resources.ApplyResources(Me.cmbV_Umidita, "cmbV_Umidita")
        Me.cmbV_Umidita.DisplayMember = "Text"
        Me.cmbV_Umidita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbV_Umidita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbV_Umidita.ForeColor = System.Drawing.Color.Black
        Me.cmbV_Umidita.FormattingEnabled = True
        Me.cmbV_Umidita.Name = "cmbV_Umidita"
        Me.cmbV_Umidita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblV_ClasseTaria
        resources.ApplyResources(Me.lblV_ClasseTaria, "lblV_ClasseTaria")
        Me.lblV_ClasseTaria.Name = "lblV_ClasseTaria"
        'lblV_ClasseFreecooling
        resources.ApplyResources(Me.lblV_ClasseFreecooling, "lblV_ClasseFreecooling")
        Me.lblV_ClasseFreecooling.Name = "lblV_ClasseFreecooling"
        'lblV_ClasseRecuperatore
        resources.ApplyResources(Me.lblV_ClasseRecuperatore, "lblV_ClasseRecuperatore")
        Me.lblV_ClasseRecuperatore.Name = "lblV_ClasseRecuperatore"
        'lblV_ClasseAntighiaccio
        resources.ApplyResources(Me.lblV_ClasseAntighiaccio, "lblV_ClasseAntighiaccio")
        Me.lblV_ClasseAntighiaccio.Name = "lblV_ClasseAntighiaccio"
        'lblV_ClasseUta
        resources.ApplyResources(Me.lblV_ClasseUta, "lblV_ClasseUta")
        Me.lblV_ClasseUta.Name = "lblV_ClasseUta"
        'lblV_ClassePortataEsterna
        resources.ApplyResources(Me.lblV_ClassePortataEsterna, "lblV_ClassePortataEsterna")
        Me.lblV_ClassePortataEsterna.Name = "lblV_ClassePortataEsterna"
        'lblV_ClasseMisto
        resources.ApplyResources(Me.lblV_ClasseMisto, "lblV_ClasseMisto")
        Me.lblV_ClasseMisto.Name = "lblV_ClasseMisto"
        'lblV_ClasseUmidita
        resources.ApplyResources(Me.lblV_ClasseUmidita, "lblV_ClasseUmidita")
        Me.lblV_ClasseUmidita.Name = "lblV_ClasseUmidita"
        'lblV_Classe
        resources.ApplyResources(Me.lblV_Classe, "lblV_Classe")
        Me.lblV_Classe.Name = "lblV_Classe"
        'chkV_Portata
        resources.ApplyResources(Me.chkV_Portata, "chkV_Portata")
        Me.chkV_Portata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Portata.Checked = True
        Me.chkV_Portata.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Portata.CheckValue = "Y"
        Me.chkV_Portata.FocusCuesEnabled = False
        Me.chkV_Portata.Name = "chkV_Portata"
        Me.chkV_Portata.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Tuttaria
        resources.ApplyResources(Me.chkV_Tuttaria, "chkV_Tuttaria")
        Me.chkV_Tuttaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Tuttaria.Checked = True
        Me.chkV_Tuttaria.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Tuttaria.CheckValue = "Y"
        Me.chkV_Tuttaria.FocusCuesEnabled = False
        Me.chkV_Tuttaria.Name = "chkV_Tuttaria"
        Me.chkV_Tuttaria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Misto
        resources.ApplyResources(Me.chkV_Misto, "chkV_Misto")
        Me.chkV_Misto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Misto.Checked = True
        Me.chkV_Misto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Misto.CheckValue = "Y"
        Me.chkV_Misto.FocusCuesEnabled = False
        Me.chkV_Misto.Name = "chkV_Misto"
        Me.chkV_Misto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_PortataEsterna
        resources.ApplyResources(Me.chkV_PortataEsterna, "chkV_PortataEsterna")
        Me.chkV_PortataEsterna.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_PortataEsterna.Checked = True
        Me.chkV_PortataEsterna.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_PortataEsterna.CheckValue = "Y"
        Me.chkV_PortataEsterna.FocusCuesEnabled = False
        Me.chkV_PortataEsterna.Name = "chkV_PortataEsterna"
        Me.chkV_PortataEsterna.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Uta
        resources.ApplyResources(Me.chkV_Uta, "chkV_Uta")
        Me.chkV_Uta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Uta.Checked = True
        Me.chkV_Uta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Uta.CheckValue = "Y"
        Me.chkV_Uta.FocusCuesEnabled = False
        Me.chkV_Uta.Name = "chkV_Uta"
        Me.chkV_Uta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Antighiaccio
        resources.ApplyResources(Me.chkV_Antighiaccio, "chkV_Antighiaccio")
        Me.chkV_Antighiaccio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Antighiaccio.Checked = True
        Me.chkV_Antighiaccio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Antighiaccio.CheckValue = "Y"
        Me.chkV_Antighiaccio.FocusCuesEnabled = False
        Me.chkV_Antighiaccio.Name = "chkV_Antighiaccio"
        Me.chkV_Antighiaccio.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Recuperatore
        resources.ApplyResources(Me.chkV_Recuperatore, "chkV_Recuperatore")
        Me.chkV_Recuperatore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Recuperatore.Checked = True
        Me.chkV_Recuperatore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Recuperatore.CheckValue = "Y"
        Me.chkV_Recuperatore.FocusCuesEnabled = False
        Me.chkV_Recuperatore.Name = "chkV_Recuperatore"
        Me.chkV_Recuperatore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Freecooling
        resources.ApplyResources(Me.chkV_Freecooling, "chkV_Freecooling")
        Me.chkV_Freecooling.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Freecooling.Checked = True
        Me.chkV_Freecooling.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Freecooling.CheckValue = "Y"
        Me.chkV_Freecooling.FocusCuesEnabled = False
        Me.chkV_Freecooling.Name = "chkV_Freecooling"
        Me.chkV_Freecooling.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkV_Taria
        resources.ApplyResources(Me.chkV_Taria, "chkV_Taria")
        Me.chkV_Taria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkV_Taria.Checked = True
        Me.chkV_Taria.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkV_Taria.CheckValue = "Y"
        Me.chkV_Taria.FocusCuesEnabled = False
        Me.chkV_Taria.Name = "chkV_Taria"
        Me.chkV_Taria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelL
        resources.ApplyResources(Me.ExpandablePanelL, "ExpandablePanelL")
        Me.ExpandablePanelL.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelL.Controls.Add(Me.tblL)
        Me.ExpandablePanelL.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelL.ExpandOnTitleClick = True
        Me.ExpandablePanelL.Name = "ExpandablePanelL"
        Me.ExpandablePanelL.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelL.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelL.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelL.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelL.Style.GradientAngle = 90
        Me.ExpandablePanelL.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelL.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelL.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelL.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelL.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelL.TitleStyle.GradientAngle = 90
        'tblL
        resources.ApplyResources(Me.tblL, "tblL")
        Me.tblL.BackColor = System.Drawing.Color.White
        Me.tblL.Controls.Add(Me.chkL_Naturale, 0, 2)
        Me.tblL.Controls.Add(Me.lblL_ClasseOccupanti, 2, 1)
        Me.tblL.Controls.Add(Me.cmbL_Occupanti, 1, 1)
        Me.tblL.Controls.Add(Me.cmbL_Naturale, 1, 2)
        Me.tblL.Controls.Add(Me.lblL_ClasseNaturale, 2, 2)
        Me.tblL.Controls.Add(Me.lblL_Classe, 2, 0)
        Me.tblL.Controls.Add(Me.chkL_Occupanti, 0, 1)
        Me.tblL.Name = "tblL"
        'chkL_Naturale
        resources.ApplyResources(Me.chkL_Naturale, "chkL_Naturale")
        Me.chkL_Naturale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkL_Naturale.Checked = True
        Me.chkL_Naturale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkL_Naturale.CheckValue = "Y"
        Me.chkL_Naturale.FocusCuesEnabled = False
        Me.chkL_Naturale.Name = "chkL_Naturale"
        Me.chkL_Naturale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblL_ClasseOccupanti
        resources.ApplyResources(Me.lblL_ClasseOccupanti, "lblL_ClasseOccupanti")
        Me.lblL_ClasseOccupanti.Name = "lblL_ClasseOccupanti"
        'cmbL_Occupanti
        resources.ApplyResources(Me.cmbL_Occupanti, "cmbL_Occupanti")
        Me.cmbL_Occupanti.DisplayMember = "Text"
        Me.cmbL_Occupanti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbL_Occupanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbL_Occupanti.ForeColor = System.Drawing.Color.Black
        Me.cmbL_Occupanti.FormattingEnabled = True
        Me.cmbL_Occupanti.Name = "cmbL_Occupanti"
        Me.cmbL_Occupanti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbL_Naturale
        resources.ApplyResources(Me.cmbL_Naturale, "cmbL_Naturale")
        Me.cmbL_Naturale.DisplayMember = "Text"
        Me.cmbL_Naturale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbL_Naturale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbL_Naturale.ForeColor = System.Drawing.Color.Black
        Me.cmbL_Naturale.FormattingEnabled = True
        Me.cmbL_Naturale.Name = "cmbL_Naturale"
        Me.cmbL_Naturale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblL_ClasseNaturale
        resources.ApplyResources(Me.lblL_ClasseNaturale, "lblL_ClasseNaturale")
        Me.lblL_ClasseNaturale.Name = "lblL_ClasseNaturale"
        'lblL_Classe
        resources.ApplyResources(Me.lblL_Classe, "lblL_Classe")
        Me.lblL_Classe.Name = "lblL_Classe"
        'chkL_Occupanti
        resources.ApplyResources(Me.chkL_Occupanti, "chkL_Occupanti")
        Me.chkL_Occupanti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkL_Occupanti.Checked = True
        Me.chkL_Occupanti.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkL_Occupanti.CheckValue = "Y"
        Me.chkL_Occupanti.FocusCuesEnabled = False
        Me.chkL_Occupanti.Name = "chkL_Occupanti"
        Me.chkL_Occupanti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelFin
        resources.ApplyResources(Me.ExpandablePanelFin, "ExpandablePanelFin")
        Me.ExpandablePanelFin.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelFin.Controls.Add(Me.tblFin)
        Me.ExpandablePanelFin.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFin.ExpandOnTitleClick = True
        Me.ExpandablePanelFin.Name = "ExpandablePanelFin"
        Me.ExpandablePanelFin.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFin.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFin.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFin.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFin.Style.GradientAngle = 90
        Me.ExpandablePanelFin.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFin.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFin.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFin.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFin.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFin.TitleStyle.GradientAngle = 90
        'tblFin
        resources.ApplyResources(Me.tblFin, "tblFin")
        Me.tblFin.BackColor = System.Drawing.Color.White
        Me.tblFin.Controls.Add(Me.chkFin_Aperture, 0, 1)
        Me.tblFin.Controls.Add(Me.cmbFin_Aperture, 1, 1)
        Me.tblFin.Controls.Add(Me.lblFin_ClasseAperture, 2, 1)
        Me.tblFin.Controls.Add(Me.lblFin_Classe, 2, 0)
        Me.tblFin.Name = "tblFin"
        'chkFin_Aperture
        resources.ApplyResources(Me.chkFin_Aperture, "chkFin_Aperture")
        Me.chkFin_Aperture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFin_Aperture.Checked = True
        Me.chkFin_Aperture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFin_Aperture.CheckValue = "Y"
        Me.chkFin_Aperture.FocusCuesEnabled = False
        Me.chkFin_Aperture.Name = "chkFin_Aperture"
        Me.chkFin_Aperture.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbFin_Aperture
        resources.ApplyResources(Me.cmbFin_Aperture, "cmbFin_Aperture")
        Me.cmbFin_Aperture.DisplayMember = "Text"
        Me.cmbFin_Aperture.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFin_Aperture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFin_Aperture.ForeColor = System.Drawing.Color.Black
        Me.cmbFin_Aperture.FormattingEnabled = True
        Me.cmbFin_Aperture.Name = "cmbFin_Aperture"
        Me.cmbFin_Aperture.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblFin_ClasseAperture
        resources.ApplyResources(Me.lblFin_ClasseAperture, "lblFin_ClasseAperture")
        Me.lblFin_ClasseAperture.Name = "lblFin_ClasseAperture"
        'lblFin_Classe
        resources.ApplyResources(Me.lblFin_Classe, "lblFin_Classe")
        Me.lblFin_Classe.Name = "lblFin_Classe"
        'ExpandablePanelTBM
        resources.ApplyResources(Me.ExpandablePanelTBM, "ExpandablePanelTBM")
        Me.ExpandablePanelTBM.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelTBM.Controls.Add(Me.tblTBM)
        Me.ExpandablePanelTBM.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTBM.ExpandOnTitleClick = True
        Me.ExpandablePanelTBM.Name = "ExpandablePanelTBM"
        Me.ExpandablePanelTBM.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTBM.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTBM.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTBM.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTBM.Style.GradientAngle = 90
        Me.ExpandablePanelTBM.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTBM.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTBM.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTBM.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTBM.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTBM.TitleStyle.GradientAngle = 90
        'tblTBM
        resources.ApplyResources(Me.tblTBM, "tblTBM")
        Me.tblTBM.BackColor = System.Drawing.Color.White
        Me.tblTBM.Controls.Add(Me.chkTBM_Smartgrid, 0, 7)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseTexe, 2, 2)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseSetpoint, 2, 1)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Texe, 1, 2)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Setpoint, 1, 1)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Guasti, 1, 3)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Report, 1, 4)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseReport, 2, 4)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseGuasti, 2, 3)
        Me.tblTBM.Controls.Add(Me.lblTBM_Classe, 2, 0)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Produzione, 1, 5)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Recupero, 1, 6)
        Me.tblTBM.Controls.Add(Me.cmbTBM_Smartgrid, 1, 7)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseProduzione, 2, 5)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseRecupero, 2, 6)
        Me.tblTBM.Controls.Add(Me.lblTBM_ClasseSmartgrid, 2, 7)
        Me.tblTBM.Controls.Add(Me.chkTBM_Setpoint, 0, 1)
        Me.tblTBM.Controls.Add(Me.chkTBM_Texe, 0, 2)
        Me.tblTBM.Controls.Add(Me.chkTBM_Guasti, 0, 3)
        Me.tblTBM.Controls.Add(Me.chkTBM_Report, 0, 4)
        Me.tblTBM.Controls.Add(Me.chkTBM_Produzione, 0, 5)
        Me.tblTBM.Controls.Add(Me.chkTBM_Recupero, 0, 6)
        Me.tblTBM.Name = "tblTBM"
        'chkTBM_Smartgrid
        resources.ApplyResources(Me.chkTBM_Smartgrid, "chkTBM_Smartgrid")
        Me.chkTBM_Smartgrid.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Smartgrid.Checked = True
        Me.chkTBM_Smartgrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Smartgrid.CheckValue = "Y"
        Me.chkTBM_Smartgrid.FocusCuesEnabled = False
        Me.chkTBM_Smartgrid.Name = "chkTBM_Smartgrid"
        Me.chkTBM_Smartgrid.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblTBM_ClasseTexe
        resources.ApplyResources(Me.lblTBM_ClasseTexe, "lblTBM_ClasseTexe")
        Me.lblTBM_ClasseTexe.Name = "lblTBM_ClasseTexe"
        'lblTBM_ClasseSetpoint
        resources.ApplyResources(Me.lblTBM_ClasseSetpoint, "lblTBM_ClasseSetpoint")
        Me.lblTBM_ClasseSetpoint.Name = "lblTBM_ClasseSetpoint"
        'cmbTBM_Texe
        resources.ApplyResources(Me.cmbTBM_Texe, "cmbTBM_Texe")
        Me.cmbTBM_Texe.DisplayMember = "Text"
        Me.cmbTBM_Texe.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Texe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Texe.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Texe.FormattingEnabled = True
        Me.cmbTBM_Texe.Name = "cmbTBM_Texe"
        Me.cmbTBM_Texe.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbTBM_Setpoint
        resources.ApplyResources(Me.cmbTBM_Setpoint, "cmbTBM_Setpoint")
        Me.cmbTBM_Setpoint.DisplayMember = "Text"
        Me.cmbTBM_Setpoint.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Setpoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Setpoint.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Setpoint.FormattingEnabled = True
        Me.cmbTBM_Setpoint.Name = "cmbTBM_Setpoint"
        Me.cmbTBM_Setpoint.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbTBM_Guasti
        resources.ApplyResources(Me.cmbTBM_Guasti, "cmbTBM_Guasti")
        Me.cmbTBM_Guasti.DisplayMember = "Text"
        Me.cmbTBM_Guasti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Guasti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Guasti.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Guasti.FormattingEnabled = True
        Me.cmbTBM_Guasti.Name = "cmbTBM_Guasti"
        Me.cmbTBM_Guasti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbTBM_Report
        resources.ApplyResources(Me.cmbTBM_Report, "cmbTBM_Report")
        Me.cmbTBM_Report.DisplayMember = "Text"
        Me.cmbTBM_Report.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Report.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Report.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Report.FormattingEnabled = True
        Me.cmbTBM_Report.Name = "cmbTBM_Report"
        Me.cmbTBM_Report.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblTBM_ClasseReport
        resources.ApplyResources(Me.lblTBM_ClasseReport, "lblTBM_ClasseReport")
        Me.lblTBM_ClasseReport.Name = "lblTBM_ClasseReport"
        'lblTBM_ClasseGuasti
        resources.ApplyResources(Me.lblTBM_ClasseGuasti, "lblTBM_ClasseGuasti")
        Me.lblTBM_ClasseGuasti.Name = "lblTBM_ClasseGuasti"
        'lblTBM_Classe
        resources.ApplyResources(Me.lblTBM_Classe, "lblTBM_Classe")
        Me.lblTBM_Classe.Name = "lblTBM_Classe"
        'cmbTBM_Produzione
        resources.ApplyResources(Me.cmbTBM_Produzione, "cmbTBM_Produzione")
        Me.cmbTBM_Produzione.DisplayMember = "Text"
        Me.cmbTBM_Produzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Produzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Produzione.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Produzione.FormattingEnabled = True
        Me.cmbTBM_Produzione.Name = "cmbTBM_Produzione"
        Me.cmbTBM_Produzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbTBM_Recupero
        resources.ApplyResources(Me.cmbTBM_Recupero, "cmbTBM_Recupero")
        Me.cmbTBM_Recupero.DisplayMember = "Text"
        Me.cmbTBM_Recupero.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Recupero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Recupero.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Recupero.FormattingEnabled = True
        Me.cmbTBM_Recupero.Name = "cmbTBM_Recupero"
        Me.cmbTBM_Recupero.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'cmbTBM_Smartgrid
        resources.ApplyResources(Me.cmbTBM_Smartgrid, "cmbTBM_Smartgrid")
        Me.cmbTBM_Smartgrid.DisplayMember = "Text"
        Me.cmbTBM_Smartgrid.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTBM_Smartgrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTBM_Smartgrid.ForeColor = System.Drawing.Color.Black
        Me.cmbTBM_Smartgrid.FormattingEnabled = True
        Me.cmbTBM_Smartgrid.Name = "cmbTBM_Smartgrid"
        Me.cmbTBM_Smartgrid.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'lblTBM_ClasseProduzione
        resources.ApplyResources(Me.lblTBM_ClasseProduzione, "lblTBM_ClasseProduzione")
        Me.lblTBM_ClasseProduzione.Name = "lblTBM_ClasseProduzione"
        'lblTBM_ClasseRecupero
        resources.ApplyResources(Me.lblTBM_ClasseRecupero, "lblTBM_ClasseRecupero")
        Me.lblTBM_ClasseRecupero.Name = "lblTBM_ClasseRecupero"
        'lblTBM_ClasseSmartgrid
        resources.ApplyResources(Me.lblTBM_ClasseSmartgrid, "lblTBM_ClasseSmartgrid")
        Me.lblTBM_ClasseSmartgrid.Name = "lblTBM_ClasseSmartgrid"
        'chkTBM_Setpoint
        resources.ApplyResources(Me.chkTBM_Setpoint, "chkTBM_Setpoint")
        Me.chkTBM_Setpoint.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Setpoint.Checked = True
        Me.chkTBM_Setpoint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Setpoint.CheckValue = "Y"
        Me.chkTBM_Setpoint.FocusCuesEnabled = False
        Me.chkTBM_Setpoint.Name = "chkTBM_Setpoint"
        Me.chkTBM_Setpoint.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkTBM_Texe
        resources.ApplyResources(Me.chkTBM_Texe, "chkTBM_Texe")
        Me.chkTBM_Texe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Texe.Checked = True
        Me.chkTBM_Texe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Texe.CheckValue = "Y"
        Me.chkTBM_Texe.FocusCuesEnabled = False
        Me.chkTBM_Texe.Name = "chkTBM_Texe"
        Me.chkTBM_Texe.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkTBM_Guasti
        resources.ApplyResources(Me.chkTBM_Guasti, "chkTBM_Guasti")
        Me.chkTBM_Guasti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Guasti.Checked = True
        Me.chkTBM_Guasti.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Guasti.CheckValue = "Y"
        Me.chkTBM_Guasti.FocusCuesEnabled = False
        Me.chkTBM_Guasti.Name = "chkTBM_Guasti"
        Me.chkTBM_Guasti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkTBM_Report
        resources.ApplyResources(Me.chkTBM_Report, "chkTBM_Report")
        Me.chkTBM_Report.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Report.Checked = True
        Me.chkTBM_Report.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Report.CheckValue = "Y"
        Me.chkTBM_Report.FocusCuesEnabled = False
        Me.chkTBM_Report.Name = "chkTBM_Report"
        Me.chkTBM_Report.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkTBM_Produzione
        resources.ApplyResources(Me.chkTBM_Produzione, "chkTBM_Produzione")
        Me.chkTBM_Produzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Produzione.Checked = True
        Me.chkTBM_Produzione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Produzione.CheckValue = "Y"
        Me.chkTBM_Produzione.FocusCuesEnabled = False
        Me.chkTBM_Produzione.Name = "chkTBM_Produzione"
        Me.chkTBM_Produzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkTBM_Recupero
        resources.ApplyResources(Me.chkTBM_Recupero, "chkTBM_Recupero")
        Me.chkTBM_Recupero.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTBM_Recupero.Checked = True
        Me.chkTBM_Recupero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTBM_Recupero.CheckValue = "Y"
        Me.chkTBM_Recupero.FocusCuesEnabled = False
        Me.chkTBM_Recupero.Name = "chkTBM_Recupero"
        Me.chkTBM_Recupero.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ExpandablePanelOpzioni
        resources.ApplyResources(Me.ExpandablePanelOpzioni, "ExpandablePanelOpzioni")
        Me.ExpandablePanelOpzioni.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelOpzioni.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelOpzioni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelOpzioni.ExpandOnTitleClick = True
        Me.ExpandablePanelOpzioni.Name = "ExpandablePanelOpzioni"
        Me.ExpandablePanelOpzioni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelOpzioni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelOpzioni.Style.GradientAngle = 90
        Me.ExpandablePanelOpzioni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelOpzioni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelOpzioni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelOpzioni.TitleStyle.GradientAngle = 90
        'TableLayoutPanel1
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.chkC_inerzia, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkH_inerzia, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkResidenziale, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        'chkC_inerzia
        resources.ApplyResources(Me.chkC_inerzia, "chkC_inerzia")
        Me.chkC_inerzia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkC_inerzia.Checked = True
        Me.chkC_inerzia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC_inerzia.CheckValue = "Y"
        Me.chkC_inerzia.FocusCuesEnabled = False
        Me.chkC_inerzia.Name = "chkC_inerzia"
        Me.chkC_inerzia.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkH_inerzia
        resources.ApplyResources(Me.chkH_inerzia, "chkH_inerzia")
        Me.chkH_inerzia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_inerzia.Checked = True
        Me.chkH_inerzia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkH_inerzia.CheckValue = "Y"
        Me.chkH_inerzia.FocusCuesEnabled = False
        Me.chkH_inerzia.Name = "chkH_inerzia"
        Me.chkH_inerzia.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'chkResidenziale
        resources.ApplyResources(Me.chkResidenziale, "chkResidenziale")
        Me.chkResidenziale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkResidenziale.Checked = True
        Me.chkResidenziale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResidenziale.CheckValue = "Y"
        Me.chkResidenziale.FocusCuesEnabled = False
        Me.chkResidenziale.Name = "chkResidenziale"
        Me.chkResidenziale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        'ctrBACS
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelTBM)
        Me.Controls.Add(Me.ExpandablePanelFin)
        Me.Controls.Add(Me.ExpandablePanelL)
        Me.Controls.Add(Me.ExpandablePanelV)
        Me.Controls.Add(Me.ExpandablePanelC)
        Me.Controls.Add(Me.ExpandablePanelW)
        Me.Controls.Add(Me.ExpandablePanelH)
        Me.Controls.Add(Me.ExpandablePanelOpzioni)
        Me.Name = "ctrBACS"
        Me.ExpandablePanelH.ResumeLayout(False)
        Me.ExpandablePanelH.PerformLayout()
        Me.tblH.ResumeLayout(False)
        Me.tblH.PerformLayout()
        Me.ExpandablePanelW.ResumeLayout(False)
        Me.ExpandablePanelW.PerformLayout()
        Me.tblW.ResumeLayout(False)
        Me.tblW.PerformLayout()
        Me.ExpandablePanelC.ResumeLayout(False)
        Me.ExpandablePanelC.PerformLayout()
        Me.tblC.ResumeLayout(False)
        Me.tblC.PerformLayout()
        Me.ExpandablePanelV.ResumeLayout(False)
        Me.ExpandablePanelV.PerformLayout()
        Me.tblV.ResumeLayout(False)
        Me.tblV.PerformLayout()
        Me.ExpandablePanelL.ResumeLayout(False)
        Me.ExpandablePanelL.PerformLayout()
        Me.tblL.ResumeLayout(False)
        Me.tblL.PerformLayout()
        Me.ExpandablePanelFin.ResumeLayout(False)
        Me.ExpandablePanelFin.PerformLayout()
        Me.tblFin.ResumeLayout(False)
        Me.tblFin.PerformLayout()
        Me.ExpandablePanelTBM.ResumeLayout(False)
        Me.ExpandablePanelTBM.PerformLayout()
        Me.tblTBM.ResumeLayout(False)
        Me.tblTBM.PerformLayout()
        Me.ExpandablePanelOpzioni.ResumeLayout(False)
        Me.ExpandablePanelOpzioni.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
