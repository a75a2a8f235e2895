Partial Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfrontaIntervento))
        Me.PanelStruttura = New System.Windows.Forms.Panel()
        Me.PanelZNR = New System.Windows.Forms.Panel()
        Me.PanelStruttura_Estensione = New System.Windows.Forms.Panel()
        Me.cmbEstensione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.listaEstensione = New System.Windows.Forms.CheckedListBox()
        Me.PanelSimulazione = New System.Windows.Forms.Panel()
        Me.PanelRinforzi = New System.Windows.Forms.Panel()
        Me.PicBoxTravilog = New System.Windows.Forms.PictureBox()
        Me.LinkLabelTravilog = New System.Windows.Forms.LinkLabel()
        Me.PanelOpzioni_CalcoloArea = New System.Windows.Forms.Panel()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.chkCappottoInterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtVarAreaLocali = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtVarAreaDisperdente = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkCalcolaArea = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelStatoDiFatto = New System.Windows.Forms.Panel()
        Me.tblStatoDiFatto = New System.Windows.Forms.TableLayoutPanel()
        Me.btnFiltra = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltraUtilizzate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraParete = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraCopertura = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraPorta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraPavimento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraTerreno = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraSerramento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraPonte = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraCassonetto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFiltraSoffitto = New DevComponents.DotNetBar.ButtonItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelEsposizione = New System.Windows.Forms.Panel()
        Me.chkEsposizioneNW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneSW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneSE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneNE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEsposizioneN = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTutteStrutture = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPerOrientamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSDF = New DevComponents.DotNetBar.LabelX()
        Me.btnOrdina = New DevComponents.DotNetBar.ButtonX()
        Me.chkOrdinaNome = New DevComponents.DotNetBar.ButtonItem()
        Me.chkOrdinaU = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbPrima = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelIntervento = New System.Windows.Forms.Panel()
        Me.tblIntervento = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpzioni = New DevComponents.DotNetBar.ButtonX()
        Me.lblIntervento = New DevComponents.DotNetBar.LabelX()
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.chkColore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEliminaStruttura = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCreazioneRapida = New DevComponents.DotNetBar.ButtonX()
        Me.btnLimiteNormativa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDecretoEcobonus = New DevComponents.DotNetBar.ButtonItem()
        Me.btnContoTermico = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTrasmittanzaUtente = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCappotto5 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCappotto10 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCappotto15 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCappotto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraNormativa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraNormativaSel = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraNormativaTutte = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraEcobonus = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraEcobonusSel = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraEcobonusTutte = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraContoTermico = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraContoTermicoSel = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraContoTermicoTutte = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraUtente = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraUtenteSel = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFinestraUtenteTutte = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.chkTutteFinestre = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.cmbDopo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.PanelBACS = New System.Windows.Forms.Panel()
        Me.PanelBACSCosto = New System.Windows.Forms.Panel()
        Me.PanelBACSTArga = New System.Windows.Forms.Panel()
        Me.btnBACS_Calcola = New DevComponents.DotNetBar.ButtonX()
        Me.btnBACS_Classe = New DevComponents.DotNetBar.ButtonX()
        Me.btnBACS_A = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBACS_B = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBACS_C = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBACS_D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBACS_Normativa = New DevComponents.DotNetBar.ButtonItem()
        Me.CtrBACS1 = New Termolog.ctrBACS()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.PanelGeneratore = New System.Windows.Forms.Panel()
        Me.ctrSCENARIO_RISC = New Termolog.ctrGestioneGeneratori()
        Me.PanelSostGen_Accumulo_2014 = New System.Windows.Forms.Panel()
        Me.chkAccumuloGeneratore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabelAccumuloGeneratore = New System.Windows.Forms.LinkLabel()
        Me.PanelSostGen_Centrale_2014 = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblCentraleDaSostituire = New System.Windows.Forms.Label()
        Me.PanelValvole = New System.Windows.Forms.Panel()
        Me.PanelSchermature = New System.Windows.Forms.Panel()
        Me.PanelSchermature_Dati = New System.Windows.Forms.Panel()
        Me.CtrConfronta_Schermature1 = New Termolog.ctrConfronta_Schermature()
        Me.PanelSchermature_Estensione = New System.Windows.Forms.Panel()
        Me.LinkDeselezionaSchermature = New System.Windows.Forms.LinkLabel()
        Me.LinkSelezionaSchermature = New System.Windows.Forms.LinkLabel()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.ListViewSerramentiSchermature = New System.Windows.Forms.ListView()
        Me.chkSchermatureTutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelPellicole = New System.Windows.Forms.Panel()
        Me.PanelVentilazioneMeccanica = New System.Windows.Forms.Panel()
        Me.CtrVentilazione1 = New Termolog.ctrVentilazione()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.PanelUTA = New System.Windows.Forms.Panel()
        Me.CtrIMPIANTO_UTA1 = New Termolog.ctrIMPIANTO_UTA()
        Me.PanelUTA_daSostituire = New System.Windows.Forms.Panel()
        Me.lblUTA_daSostituire = New System.Windows.Forms.Label()
        Me.PanelRelamping = New System.Windows.Forms.Panel()
        Me.PanelScheduling = New System.Windows.Forms.Panel()
        Me.PanelSchedulingTop = New System.Windows.Forms.Panel()
        Me.lblZRSchedule = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.PanelContabilizzazione = New System.Windows.Forms.Panel()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.lblContabilizzazione = New System.Windows.Forms.Label()
        Me.PanelSostPompe_Circolazione = New System.Windows.Forms.Panel()
        Me.CtrIMPIANTO_Distribuzione_FabbEl1 = New Termolog.ctrIMPIANTO_Distribuzione_FabbEl()
        Me.lblSostPompe = New System.Windows.Forms.Label()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.PanelTermicoFoto = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDescrizioneSostituzione = New RensaTra.Controlli.LogicalTextBox()
        Me.btnProgettoSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.btnProgettoNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnProgettoApri = New DevComponents.DotNetBar.ButtonX()
        Me.btnProgettoRaccolta = New DevComponents.DotNetBar.ButtonX()
        Me.PanelInizio = New System.Windows.Forms.Panel()
        Me.cmbTipoIntervento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ExpandablePanelDescrizione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelVariante = New System.Windows.Forms.Panel()
        Me.TipProgettoAvanzatoRaccolta = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.TipProgettoAvanzatoNuovo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.TipProgettoAvanzato = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.lblProgettoRaccolta = New DevComponents.DotNetBar.LabelX()
        Me.lblProgettoNuovo = New DevComponents.DotNetBar.LabelX()
        Me.lblProgettoSeleziona = New DevComponents.DotNetBar.LabelX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.lblProgetto = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelColonnine = New System.Windows.Forms.Panel()
        Me.PanelBarriere = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelInterventoTop = New System.Windows.Forms.Panel()
        Me.PanelChiusure = New System.Windows.Forms.Panel()
        Me.PanelChiusure_Dati = New System.Windows.Forms.Panel()
        Me.CtrConfronta_Chiusure1 = New Termolog.ctrConfronta_Chiusure()
        Me.PanelChiusure_Estensione = New System.Windows.Forms.Panel()
        Me.LinkDeselezionaChiusure = New System.Windows.Forms.LinkLabel()
        Me.LinkSelezionaChiusure = New System.Windows.Forms.LinkLabel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.ListViewSerramentiChiusure = New System.Windows.Forms.ListView()
        Me.chkChiusureTutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ctrTabellaCommi = New Termolog.BonusFiscali.ctrViewTabellaCommi()
        Me.CtrConfronta_Costi1 = New Termolog.ctrConfronta_Costi()
        Me.PanelStruttura.SuspendLayout()
        Me.PanelStruttura_Estensione.SuspendLayout()
        Me.PanelRinforzi.SuspendLayout()
        CType(Me.PicBoxTravilog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOpzioni_CalcoloArea.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelStatoDiFatto.SuspendLayout()
        Me.tblStatoDiFatto.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelEsposizione.SuspendLayout()
        Me.PanelIntervento.SuspendLayout()
        Me.tblIntervento.SuspendLayout()
        Me.PanelBACS.SuspendLayout()
        Me.PanelBACSCosto.SuspendLayout()
        Me.PanelGeneratore.SuspendLayout()
        Me.PanelSostGen_Accumulo_2014.SuspendLayout()
        Me.PanelSostGen_Centrale_2014.SuspendLayout()
        Me.PanelSchermature.SuspendLayout()
        Me.PanelSchermature_Dati.SuspendLayout()
        Me.PanelSchermature_Estensione.SuspendLayout()
        Me.PanelVentilazioneMeccanica.SuspendLayout()
        Me.PanelUTA.SuspendLayout()
        Me.PanelUTA_daSostituire.SuspendLayout()
        Me.PanelScheduling.SuspendLayout()
        Me.PanelSchedulingTop.SuspendLayout()
        Me.PanelContabilizzazione.SuspendLayout()
        Me.PanelSostPompe_Circolazione.SuspendLayout()
        Me.PanelInizio.SuspendLayout()
        Me.ExpandablePanelDescrizione.SuspendLayout()
        Me.PanelVariante.SuspendLayout()
        CType(Me.TipProgettoAvanzatoRaccolta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipProgettoAvanzatoNuovo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipProgettoAvanzato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInterventoTop.SuspendLayout()
        Me.PanelChiusure.SuspendLayout()
        Me.PanelChiusure_Dati.SuspendLayout()
        Me.PanelChiusure_Estensione.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelStruttura
        '
        resources.ApplyResources(Me.PanelStruttura, "PanelStruttura")
        Me.PanelStruttura.BackColor = System.Drawing.Color.Transparent
        Me.PanelStruttura.Controls.Add(Me.PanelZNR)
        Me.PanelStruttura.Controls.Add(Me.PanelStruttura_Estensione)
        Me.PanelStruttura.Controls.Add(Me.PanelSimulazione)
        Me.PanelStruttura.Controls.Add(Me.PanelRinforzi)
        Me.PanelStruttura.Controls.Add(Me.PanelOpzioni_CalcoloArea)
        Me.PanelStruttura.Controls.Add(Me.PanelTop)
        Me.PanelStruttura.Name = "PanelStruttura"
        '
        'PanelZNR
        '
        resources.ApplyResources(Me.PanelZNR, "PanelZNR")
        Me.PanelZNR.BackColor = System.Drawing.Color.White
        Me.PanelZNR.Name = "PanelZNR"
        '
        'PanelStruttura_Estensione
        '
        resources.ApplyResources(Me.PanelStruttura_Estensione, "PanelStruttura_Estensione")
        Me.PanelStruttura_Estensione.BackColor = System.Drawing.Color.White
        Me.PanelStruttura_Estensione.Controls.Add(Me.cmbEstensione)
        Me.PanelStruttura_Estensione.Controls.Add(Me.listaEstensione)
        Me.PanelStruttura_Estensione.Name = "PanelStruttura_Estensione"
        '
        'cmbEstensione
        '
        Me.cmbEstensione.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbEstensione, "cmbEstensione")
        Me.cmbEstensione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEstensione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstensione.ForeColor = System.Drawing.Color.Black
        Me.cmbEstensione.FormattingEnabled = True
        Me.cmbEstensione.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem9, Me.ComboItem10, Me.ComboItem8})
        Me.cmbEstensione.Name = "cmbEstensione"
        Me.cmbEstensione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'listaEstensione
        '
        resources.ApplyResources(Me.listaEstensione, "listaEstensione")
        Me.listaEstensione.CheckOnClick = True
        Me.listaEstensione.FormattingEnabled = True
        Me.listaEstensione.MultiColumn = True
        Me.listaEstensione.Name = "listaEstensione"
        '
        'PanelSimulazione
        '
        Me.PanelSimulazione.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelSimulazione, "PanelSimulazione")
        Me.PanelSimulazione.Name = "PanelSimulazione"
        '
        'PanelRinforzi
        '
        resources.ApplyResources(Me.PanelRinforzi, "PanelRinforzi")
        Me.PanelRinforzi.BackColor = System.Drawing.Color.White
        Me.PanelRinforzi.Controls.Add(Me.PicBoxTravilog)
        Me.PanelRinforzi.Controls.Add(Me.LinkLabelTravilog)
        Me.PanelRinforzi.Name = "PanelRinforzi"
        '
        'PicBoxTravilog
        '
        resources.ApplyResources(Me.PicBoxTravilog, "PicBoxTravilog")
        Me.PicBoxTravilog.Name = "PicBoxTravilog"
        Me.PicBoxTravilog.TabStop = False
        '
        'LinkLabelTravilog
        '
        resources.ApplyResources(Me.LinkLabelTravilog, "LinkLabelTravilog")
        Me.LinkLabelTravilog.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelTravilog.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTravilog.Name = "LinkLabelTravilog"
        Me.LinkLabelTravilog.TabStop = True
        '
        'PanelOpzioni_CalcoloArea
        '
        resources.ApplyResources(Me.PanelOpzioni_CalcoloArea, "PanelOpzioni_CalcoloArea")
        Me.PanelOpzioni_CalcoloArea.BackColor = System.Drawing.Color.White
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label128)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label129)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCappottoInterno)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label126)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label127)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaLocali)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaDisperdente)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCalcolaArea)
        Me.PanelOpzioni_CalcoloArea.Name = "PanelOpzioni_CalcoloArea"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.Name = "Label129"
        '
        'chkCappottoInterno
        '
        resources.ApplyResources(Me.chkCappottoInterno, "chkCappottoInterno")
        Me.chkCappottoInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCappottoInterno.Name = "chkCappottoInterno"
        Me.chkCappottoInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'txtVarAreaLocali
        '
        Me.txtVarAreaLocali.BackColor = System.Drawing.Color.White
        Me.txtVarAreaLocali.Border.Class = "TextBoxBorder"
        Me.txtVarAreaLocali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaLocali.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtVarAreaLocali, "txtVarAreaLocali")
        Me.txtVarAreaLocali.ForeColor = System.Drawing.Color.Black
        Me.txtVarAreaLocali.Name = "txtVarAreaLocali"
        Me.txtVarAreaLocali.PreventEnterBeep = True
        '
        'txtVarAreaDisperdente
        '
        Me.txtVarAreaDisperdente.BackColor = System.Drawing.Color.White
        Me.txtVarAreaDisperdente.Border.Class = "TextBoxBorder"
        Me.txtVarAreaDisperdente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaDisperdente.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtVarAreaDisperdente, "txtVarAreaDisperdente")
        Me.txtVarAreaDisperdente.ForeColor = System.Drawing.Color.Black
        Me.txtVarAreaDisperdente.Name = "txtVarAreaDisperdente"
        Me.txtVarAreaDisperdente.PreventEnterBeep = True
        '
        'chkCalcolaArea
        '
        resources.ApplyResources(Me.chkCalcolaArea, "chkCalcolaArea")
        Me.chkCalcolaArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCalcolaArea.Name = "chkCalcolaArea"
        Me.chkCalcolaArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelTop.Name = "PanelTop"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.PanelStatoDiFatto, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelIntervento, 1, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'PanelStatoDiFatto
        '
        resources.ApplyResources(Me.PanelStatoDiFatto, "PanelStatoDiFatto")
        Me.PanelStatoDiFatto.Controls.Add(Me.tblStatoDiFatto)
        Me.PanelStatoDiFatto.Name = "PanelStatoDiFatto"
        '
        'tblStatoDiFatto
        '
        resources.ApplyResources(Me.tblStatoDiFatto, "tblStatoDiFatto")
        Me.tblStatoDiFatto.Controls.Add(Me.btnFiltra, 2, 3)
        Me.tblStatoDiFatto.Controls.Add(Me.TableLayoutPanel1, 0, 4)
        Me.tblStatoDiFatto.Controls.Add(Me.cmbTipo, 1, 2)
        Me.tblStatoDiFatto.Controls.Add(Me.lblSDF, 0, 0)
        Me.tblStatoDiFatto.Controls.Add(Me.btnOrdina, 3, 3)
        Me.tblStatoDiFatto.Controls.Add(Me.cmbPrima, 1, 3)
        Me.tblStatoDiFatto.Name = "tblStatoDiFatto"
        '
        'btnFiltra
        '
        Me.btnFiltra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnFiltra, "btnFiltra")
        Me.btnFiltra.AutoExpandOnClick = True
        Me.btnFiltra.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFiltra.EnableMarkup = False
        Me.btnFiltra.FadeEffect = False
        Me.btnFiltra.FocusCuesEnabled = False
        Me.btnFiltra.Name = "btnFiltra"
        Me.btnFiltra.ShowSubItems = False
        Me.btnFiltra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFiltra.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFiltraUtilizzate, Me.btnFiltraParete, Me.btnFiltraCopertura, Me.btnFiltraPorta, Me.btnFiltraPavimento, Me.btnFiltraTerreno, Me.btnFiltraSerramento, Me.btnFiltraPonte, Me.btnFiltraCassonetto, Me.btnFiltraSoffitto})
        Me.btnFiltra.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnFiltra, resources.GetString("btnFiltra.ToolTip"))
        '
        'btnFiltraUtilizzate
        '
        Me.btnFiltraUtilizzate.Name = "btnFiltraUtilizzate"
        resources.ApplyResources(Me.btnFiltraUtilizzate, "btnFiltraUtilizzate")
        '
        'btnFiltraParete
        '
        Me.btnFiltraParete.GlobalItem = False
        Me.btnFiltraParete.Name = "btnFiltraParete"
        resources.ApplyResources(Me.btnFiltraParete, "btnFiltraParete")
        '
        'btnFiltraCopertura
        '
        Me.btnFiltraCopertura.GlobalItem = False
        Me.btnFiltraCopertura.Name = "btnFiltraCopertura"
        resources.ApplyResources(Me.btnFiltraCopertura, "btnFiltraCopertura")
        '
        'btnFiltraPorta
        '
        Me.btnFiltraPorta.Name = "btnFiltraPorta"
        resources.ApplyResources(Me.btnFiltraPorta, "btnFiltraPorta")
        '
        'btnFiltraPavimento
        '
        Me.btnFiltraPavimento.Name = "btnFiltraPavimento"
        resources.ApplyResources(Me.btnFiltraPavimento, "btnFiltraPavimento")
        '
        'btnFiltraTerreno
        '
        Me.btnFiltraTerreno.Name = "btnFiltraTerreno"
        resources.ApplyResources(Me.btnFiltraTerreno, "btnFiltraTerreno")
        '
        'btnFiltraSerramento
        '
        Me.btnFiltraSerramento.Name = "btnFiltraSerramento"
        resources.ApplyResources(Me.btnFiltraSerramento, "btnFiltraSerramento")
        '
        'btnFiltraPonte
        '
        Me.btnFiltraPonte.Name = "btnFiltraPonte"
        resources.ApplyResources(Me.btnFiltraPonte, "btnFiltraPonte")
        '
        'btnFiltraCassonetto
        '
        Me.btnFiltraCassonetto.Name = "btnFiltraCassonetto"
        resources.ApplyResources(Me.btnFiltraCassonetto, "btnFiltraCassonetto")
        '
        'btnFiltraSoffitto
        '
        Me.btnFiltraSoffitto.Name = "btnFiltraSoffitto"
        resources.ApplyResources(Me.btnFiltraSoffitto, "btnFiltraSoffitto")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.tblStatoDiFatto.SetColumnSpan(Me.TableLayoutPanel1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelEsposizione, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkTutteStrutture, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkPerOrientamento, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelEsposizione
        '
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneNW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneSW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneS)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneSE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneNE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneN)
        resources.ApplyResources(Me.PanelEsposizione, "PanelEsposizione")
        Me.PanelEsposizione.Name = "PanelEsposizione"
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelEsposizione, 3)
        '
        'chkEsposizioneNW
        '
        Me.chkEsposizioneNW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneNW.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneNW, "chkEsposizioneNW")
        Me.chkEsposizioneNW.Name = "chkEsposizioneNW"
        Me.chkEsposizioneNW.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneW
        '
        Me.chkEsposizioneW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneW.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneW, "chkEsposizioneW")
        Me.chkEsposizioneW.Name = "chkEsposizioneW"
        Me.chkEsposizioneW.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneSW
        '
        Me.chkEsposizioneSW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneSW.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneSW, "chkEsposizioneSW")
        Me.chkEsposizioneSW.Name = "chkEsposizioneSW"
        Me.chkEsposizioneSW.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneS
        '
        Me.chkEsposizioneS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneS.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneS, "chkEsposizioneS")
        Me.chkEsposizioneS.Name = "chkEsposizioneS"
        Me.chkEsposizioneS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneSE
        '
        Me.chkEsposizioneSE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneSE.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneSE, "chkEsposizioneSE")
        Me.chkEsposizioneSE.Name = "chkEsposizioneSE"
        Me.chkEsposizioneSE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneE
        '
        Me.chkEsposizioneE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneE.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneE, "chkEsposizioneE")
        Me.chkEsposizioneE.Name = "chkEsposizioneE"
        Me.chkEsposizioneE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneNE
        '
        Me.chkEsposizioneNE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneNE.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneNE, "chkEsposizioneNE")
        Me.chkEsposizioneNE.Name = "chkEsposizioneNE"
        Me.chkEsposizioneNE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEsposizioneN
        '
        Me.chkEsposizioneN.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneN.CheckSignSize = New System.Drawing.Size(14, 14)
        resources.ApplyResources(Me.chkEsposizioneN, "chkEsposizioneN")
        Me.chkEsposizioneN.Name = "chkEsposizioneN"
        Me.chkEsposizioneN.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkTutteStrutture
        '
        Me.chkTutteStrutture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTutteStrutture.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.chkTutteStrutture, "chkTutteStrutture")
        Me.chkTutteStrutture.Name = "chkTutteStrutture"
        Me.chkTutteStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.chkTutteStrutture, resources.GetString("chkTutteStrutture.ToolTip"))
        '
        'chkPerOrientamento
        '
        Me.chkPerOrientamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPerOrientamento.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.chkPerOrientamento, "chkPerOrientamento")
        Me.chkPerOrientamento.Name = "chkPerOrientamento"
        Me.chkPerOrientamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.chkPerOrientamento, resources.GetString("chkPerOrientamento.ToolTip"))
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblSDF
        '
        Me.lblSDF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblStatoDiFatto.SetColumnSpan(Me.lblSDF, 4)
        resources.ApplyResources(Me.lblSDF, "lblSDF")
        Me.lblSDF.Name = "lblSDF"
        Me.lblSDF.PaddingLeft = 23
        '
        'btnOrdina
        '
        Me.btnOrdina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOrdina, "btnOrdina")
        Me.btnOrdina.AutoExpandOnClick = True
        Me.btnOrdina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnOrdina.EnableMarkup = False
        Me.btnOrdina.FadeEffect = False
        Me.btnOrdina.FocusCuesEnabled = False
        Me.btnOrdina.Name = "btnOrdina"
        Me.btnOrdina.ShowSubItems = False
        Me.btnOrdina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOrdina.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkOrdinaNome, Me.chkOrdinaU})
        Me.btnOrdina.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'chkOrdinaNome
        '
        Me.chkOrdinaNome.Checked = True
        Me.chkOrdinaNome.GlobalItem = False
        Me.chkOrdinaNome.Name = "chkOrdinaNome"
        resources.ApplyResources(Me.chkOrdinaNome, "chkOrdinaNome")
        '
        'chkOrdinaU
        '
        Me.chkOrdinaU.GlobalItem = False
        Me.chkOrdinaU.Name = "chkOrdinaU"
        resources.ApplyResources(Me.chkOrdinaU, "chkOrdinaU")
        '
        'cmbPrima
        '
        Me.cmbPrima.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPrima, "cmbPrima")
        Me.cmbPrima.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPrima.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrima.FormattingEnabled = True
        Me.cmbPrima.Name = "cmbPrima"
        Me.cmbPrima.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelIntervento
        '
        resources.ApplyResources(Me.PanelIntervento, "PanelIntervento")
        Me.PanelIntervento.Controls.Add(Me.tblIntervento)
        Me.PanelIntervento.Name = "PanelIntervento"
        '
        'tblIntervento
        '
        resources.ApplyResources(Me.tblIntervento, "tblIntervento")
        Me.tblIntervento.Controls.Add(Me.btnOpzioni, 4, 0)
        Me.tblIntervento.Controls.Add(Me.lblIntervento, 0, 0)
        Me.tblIntervento.Controls.Add(Me.cmbColore, 1, 4)
        Me.tblIntervento.Controls.Add(Me.chkColore, 0, 4)
        Me.tblIntervento.Controls.Add(Me.chkEliminaStruttura, 1, 5)
        Me.tblIntervento.Controls.Add(Me.Panel3, 0, 8)
        Me.tblIntervento.Controls.Add(Me.btnCreazioneRapida, 2, 3)
        Me.tblIntervento.Controls.Add(Me.chkTutteFinestre, 1, 6)
        Me.tblIntervento.Controls.Add(Me.SymbolBox1, 3, 3)
        Me.tblIntervento.Controls.Add(Me.cmbDopo, 1, 3)
        Me.tblIntervento.Name = "tblIntervento"
        '
        'btnOpzioni
        '
        Me.btnOpzioni.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOpzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.btnOpzioni, "btnOpzioni")
        Me.btnOpzioni.FocusCuesEnabled = False
        Me.btnOpzioni.Name = "btnOpzioni"
        Me.btnOpzioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.btnOpzioni, resources.GetString("btnOpzioni.ToolTip"))
        '
        'lblIntervento
        '
        Me.lblIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tblIntervento.SetColumnSpan(Me.lblIntervento, 4)
        resources.ApplyResources(Me.lblIntervento, "lblIntervento")
        Me.lblIntervento.Name = "lblIntervento"
        Me.lblIntervento.PaddingLeft = 23
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbColore, resources.GetString("cmbColore.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'chkColore
        '
        resources.ApplyResources(Me.chkColore, "chkColore")
        Me.chkColore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkColore.Name = "chkColore"
        Me.chkColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'chkEliminaStruttura
        '
        resources.ApplyResources(Me.chkEliminaStruttura, "chkEliminaStruttura")
        Me.chkEliminaStruttura.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEliminaStruttura.Name = "chkEliminaStruttura"
        Me.chkEliminaStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.chkEliminaStruttura, resources.GetString("chkEliminaStruttura.ToolTip"))
        '
        'Panel3
        '
        Me.tblIntervento.SetColumnSpan(Me.Panel3, 4)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'btnCreazioneRapida
        '
        Me.btnCreazioneRapida.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCreazioneRapida, "btnCreazioneRapida")
        Me.btnCreazioneRapida.AutoExpandOnClick = True
        Me.btnCreazioneRapida.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnCreazioneRapida.EnableMarkup = False
        Me.btnCreazioneRapida.FadeEffect = False
        Me.btnCreazioneRapida.FocusCuesEnabled = False
        Me.btnCreazioneRapida.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        Me.btnCreazioneRapida.Name = "btnCreazioneRapida"
        Me.btnCreazioneRapida.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnCreazioneRapida.ShowSubItems = False
        Me.btnCreazioneRapida.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCreazioneRapida.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLimiteNormativa, Me.btnDecretoEcobonus, Me.btnContoTermico, Me.btnTrasmittanzaUtente, Me.btnCappotto5, Me.btnCappotto10, Me.btnCappotto15, Me.btnCappotto, Me.btnFinestraNormativa, Me.btnFinestraEcobonus, Me.btnFinestraContoTermico, Me.btnFinestraUtente, Me.btnDuplica})
        Me.btnCreazioneRapida.SymbolSize = 1.0!
        Me.btnCreazioneRapida.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnCreazioneRapida, resources.GetString("btnCreazioneRapida.ToolTip"))
        '
        'btnLimiteNormativa
        '
        Me.btnLimiteNormativa.GlobalItem = False
        Me.btnLimiteNormativa.Name = "btnLimiteNormativa"
        resources.ApplyResources(Me.btnLimiteNormativa, "btnLimiteNormativa")
        '
        'btnDecretoEcobonus
        '
        Me.btnDecretoEcobonus.Name = "btnDecretoEcobonus"
        resources.ApplyResources(Me.btnDecretoEcobonus, "btnDecretoEcobonus")
        '
        'btnContoTermico
        '
        Me.btnContoTermico.GlobalItem = False
        Me.btnContoTermico.Name = "btnContoTermico"
        resources.ApplyResources(Me.btnContoTermico, "btnContoTermico")
        '
        'btnTrasmittanzaUtente
        '
        Me.btnTrasmittanzaUtente.BeginGroup = True
        Me.btnTrasmittanzaUtente.Name = "btnTrasmittanzaUtente"
        resources.ApplyResources(Me.btnTrasmittanzaUtente, "btnTrasmittanzaUtente")
        '
        'btnCappotto5
        '
        Me.btnCappotto5.GlobalItem = False
        Me.btnCappotto5.Name = "btnCappotto5"
        resources.ApplyResources(Me.btnCappotto5, "btnCappotto5")
        '
        'btnCappotto10
        '
        Me.btnCappotto10.GlobalItem = False
        Me.btnCappotto10.Name = "btnCappotto10"
        resources.ApplyResources(Me.btnCappotto10, "btnCappotto10")
        '
        'btnCappotto15
        '
        Me.btnCappotto15.GlobalItem = False
        Me.btnCappotto15.Name = "btnCappotto15"
        resources.ApplyResources(Me.btnCappotto15, "btnCappotto15")
        '
        'btnCappotto
        '
        Me.btnCappotto.GlobalItem = False
        Me.btnCappotto.Name = "btnCappotto"
        resources.ApplyResources(Me.btnCappotto, "btnCappotto")
        '
        'btnFinestraNormativa
        '
        Me.btnFinestraNormativa.GlobalItem = False
        Me.btnFinestraNormativa.Name = "btnFinestraNormativa"
        Me.btnFinestraNormativa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraNormativaSel, Me.btnFinestraNormativaTutte})
        resources.ApplyResources(Me.btnFinestraNormativa, "btnFinestraNormativa")
        '
        'btnFinestraNormativaSel
        '
        Me.btnFinestraNormativaSel.Name = "btnFinestraNormativaSel"
        resources.ApplyResources(Me.btnFinestraNormativaSel, "btnFinestraNormativaSel")
        '
        'btnFinestraNormativaTutte
        '
        Me.btnFinestraNormativaTutte.Name = "btnFinestraNormativaTutte"
        resources.ApplyResources(Me.btnFinestraNormativaTutte, "btnFinestraNormativaTutte")
        '
        'btnFinestraEcobonus
        '
        Me.btnFinestraEcobonus.Name = "btnFinestraEcobonus"
        Me.btnFinestraEcobonus.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraEcobonusSel, Me.btnFinestraEcobonusTutte})
        resources.ApplyResources(Me.btnFinestraEcobonus, "btnFinestraEcobonus")
        '
        'btnFinestraEcobonusSel
        '
        Me.btnFinestraEcobonusSel.Name = "btnFinestraEcobonusSel"
        resources.ApplyResources(Me.btnFinestraEcobonusSel, "btnFinestraEcobonusSel")
        '
        'btnFinestraEcobonusTutte
        '
        Me.btnFinestraEcobonusTutte.Name = "btnFinestraEcobonusTutte"
        resources.ApplyResources(Me.btnFinestraEcobonusTutte, "btnFinestraEcobonusTutte")
        '
        'btnFinestraContoTermico
        '
        Me.btnFinestraContoTermico.Name = "btnFinestraContoTermico"
        Me.btnFinestraContoTermico.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraContoTermicoSel, Me.btnFinestraContoTermicoTutte})
        resources.ApplyResources(Me.btnFinestraContoTermico, "btnFinestraContoTermico")
        '
        'btnFinestraContoTermicoSel
        '
        Me.btnFinestraContoTermicoSel.Name = "btnFinestraContoTermicoSel"
        resources.ApplyResources(Me.btnFinestraContoTermicoSel, "btnFinestraContoTermicoSel")
        '
        'btnFinestraContoTermicoTutte
        '
        Me.btnFinestraContoTermicoTutte.Name = "btnFinestraContoTermicoTutte"
        resources.ApplyResources(Me.btnFinestraContoTermicoTutte, "btnFinestraContoTermicoTutte")
        '
        'btnFinestraUtente
        '
        Me.btnFinestraUtente.Name = "btnFinestraUtente"
        Me.btnFinestraUtente.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraUtenteSel, Me.btnFinestraUtenteTutte})
        resources.ApplyResources(Me.btnFinestraUtente, "btnFinestraUtente")
        '
        'btnFinestraUtenteSel
        '
        Me.btnFinestraUtenteSel.Name = "btnFinestraUtenteSel"
        resources.ApplyResources(Me.btnFinestraUtenteSel, "btnFinestraUtenteSel")
        '
        'btnFinestraUtenteTutte
        '
        Me.btnFinestraUtenteTutte.Name = "btnFinestraUtenteTutte"
        resources.ApplyResources(Me.btnFinestraUtenteTutte, "btnFinestraUtenteTutte")
        '
        'btnDuplica
        '
        Me.btnDuplica.GlobalItem = False
        Me.btnDuplica.Name = "btnDuplica"
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        '
        'chkTutteFinestre
        '
        resources.ApplyResources(Me.chkTutteFinestre, "chkTutteFinestre")
        Me.chkTutteFinestre.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTutteFinestre.Name = "chkTutteFinestre"
        Me.chkTutteFinestre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SymbolBox1
        '
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = ChrW(&HF01D)
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.Gray
        Me.SymbolBox1.SymbolSize = 16.0!
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, resources.GetString("SymbolBox1.ToolTip"))
        '
        'cmbDopo
        '
        Me.cmbDopo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbDopo, "cmbDopo")
        Me.cmbDopo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDopo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDopo.FormattingEnabled = True
        Me.cmbDopo.Name = "cmbDopo"
        Me.cmbDopo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 60
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 80
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 60
        '
        'PanelBACS
        '
        resources.ApplyResources(Me.PanelBACS, "PanelBACS")
        Me.PanelBACS.BackColor = System.Drawing.Color.White
        Me.PanelBACS.Controls.Add(Me.PanelBACSCosto)
        Me.PanelBACS.Controls.Add(Me.CtrBACS1)
        Me.PanelBACS.Controls.Add(Me.LabelX11)
        Me.PanelBACS.Name = "PanelBACS"
        '
        'PanelBACSCosto
        '
        resources.ApplyResources(Me.PanelBACSCosto, "PanelBACSCosto")
        Me.PanelBACSCosto.Controls.Add(Me.PanelBACSTArga)
        Me.PanelBACSCosto.Controls.Add(Me.btnBACS_Calcola)
        Me.PanelBACSCosto.Controls.Add(Me.btnBACS_Classe)
        Me.PanelBACSCosto.Name = "PanelBACSCosto"
        '
        'PanelBACSTArga
        '
        resources.ApplyResources(Me.PanelBACSTArga, "PanelBACSTArga")
        Me.PanelBACSTArga.Name = "PanelBACSTArga"
        '
        'btnBACS_Calcola
        '
        Me.btnBACS_Calcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBACS_Calcola.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnBACS_Calcola.EnableMarkup = False
        Me.btnBACS_Calcola.FadeEffect = False
        Me.btnBACS_Calcola.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnBACS_Calcola, "btnBACS_Calcola")
        Me.btnBACS_Calcola.Name = "btnBACS_Calcola"
        Me.btnBACS_Calcola.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnBACS_Calcola.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnBACS_Calcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnBACS_Calcola.SymbolSize = 1.0!
        Me.btnBACS_Calcola.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnBACS_Calcola, resources.GetString("btnBACS_Calcola.ToolTip"))
        '
        'btnBACS_Classe
        '
        Me.btnBACS_Classe.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBACS_Classe.AutoExpandOnClick = True
        Me.btnBACS_Classe.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnBACS_Classe.EnableMarkup = False
        Me.btnBACS_Classe.FadeEffect = False
        Me.btnBACS_Classe.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnBACS_Classe, "btnBACS_Classe")
        Me.btnBACS_Classe.Name = "btnBACS_Classe"
        Me.btnBACS_Classe.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnBACS_Classe.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnBACS_Classe.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnBACS_Classe.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBACS_A, Me.btnBACS_B, Me.btnBACS_C, Me.btnBACS_D, Me.btnBACS_Normativa})
        Me.btnBACS_Classe.SymbolSize = 1.0!
        Me.btnBACS_Classe.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnBACS_Classe, resources.GetString("btnBACS_Classe.ToolTip"))
        '
        'btnBACS_A
        '
        Me.btnBACS_A.Name = "btnBACS_A"
        resources.ApplyResources(Me.btnBACS_A, "btnBACS_A")
        '
        'btnBACS_B
        '
        Me.btnBACS_B.GlobalItem = False
        Me.btnBACS_B.Name = "btnBACS_B"
        resources.ApplyResources(Me.btnBACS_B, "btnBACS_B")
        '
        'btnBACS_C
        '
        Me.btnBACS_C.GlobalItem = False
        Me.btnBACS_C.Name = "btnBACS_C"
        resources.ApplyResources(Me.btnBACS_C, "btnBACS_C")
        '
        'btnBACS_D
        '
        Me.btnBACS_D.GlobalItem = False
        Me.btnBACS_D.Name = "btnBACS_D"
        resources.ApplyResources(Me.btnBACS_D, "btnBACS_D")
        '
        'btnBACS_Normativa
        '
        Me.btnBACS_Normativa.BeginGroup = True
        Me.btnBACS_Normativa.GlobalItem = False
        Me.btnBACS_Normativa.Name = "btnBACS_Normativa"
        resources.ApplyResources(Me.btnBACS_Normativa, "btnBACS_Normativa")
        '
        'CtrBACS1
        '
        resources.ApplyResources(Me.CtrBACS1, "CtrBACS1")
        Me.CtrBACS1.BackColor = System.Drawing.Color.White
        Me.CtrBACS1.Name = "CtrBACS1"
        '
        'LabelX11
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX11, "LabelX11")
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.PaddingLeft = 23
        '
        'PanelGeneratore
        '
        resources.ApplyResources(Me.PanelGeneratore, "PanelGeneratore")
        Me.PanelGeneratore.BackColor = System.Drawing.Color.White
        Me.PanelGeneratore.Controls.Add(Me.ctrSCENARIO_RISC)
        Me.PanelGeneratore.Controls.Add(Me.PanelSostGen_Accumulo_2014)
        Me.PanelGeneratore.Controls.Add(Me.PanelSostGen_Centrale_2014)
        Me.PanelGeneratore.Name = "PanelGeneratore"
        '
        'ctrSCENARIO_RISC
        '
        Me.ctrSCENARIO_RISC.BackColor = System.Drawing.Color.White
        Me.ctrSCENARIO_RISC.Centrale = Nothing
        resources.ApplyResources(Me.ctrSCENARIO_RISC, "ctrSCENARIO_RISC")
        Me.ctrSCENARIO_RISC.Name = "ctrSCENARIO_RISC"
        '
        'PanelSostGen_Accumulo_2014
        '
        resources.ApplyResources(Me.PanelSostGen_Accumulo_2014, "PanelSostGen_Accumulo_2014")
        Me.PanelSostGen_Accumulo_2014.Controls.Add(Me.chkAccumuloGeneratore)
        Me.PanelSostGen_Accumulo_2014.Controls.Add(Me.LinkLabelAccumuloGeneratore)
        Me.PanelSostGen_Accumulo_2014.Name = "PanelSostGen_Accumulo_2014"
        '
        'chkAccumuloGeneratore
        '
        resources.ApplyResources(Me.chkAccumuloGeneratore, "chkAccumuloGeneratore")
        Me.chkAccumuloGeneratore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAccumuloGeneratore.Name = "chkAccumuloGeneratore"
        Me.chkAccumuloGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LinkLabelAccumuloGeneratore
        '
        resources.ApplyResources(Me.LinkLabelAccumuloGeneratore, "LinkLabelAccumuloGeneratore")
        Me.LinkLabelAccumuloGeneratore.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelAccumuloGeneratore.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelAccumuloGeneratore.Name = "LinkLabelAccumuloGeneratore"
        Me.LinkLabelAccumuloGeneratore.TabStop = True
        '
        'PanelSostGen_Centrale_2014
        '
        resources.ApplyResources(Me.PanelSostGen_Centrale_2014, "PanelSostGen_Centrale_2014")
        Me.PanelSostGen_Centrale_2014.Controls.Add(Me.LabelX2)
        Me.PanelSostGen_Centrale_2014.Controls.Add(Me.lblCentraleDaSostituire)
        Me.PanelSostGen_Centrale_2014.Name = "PanelSostGen_Centrale_2014"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 2
        '
        'lblCentraleDaSostituire
        '
        resources.ApplyResources(Me.lblCentraleDaSostituire, "lblCentraleDaSostituire")
        Me.lblCentraleDaSostituire.Name = "lblCentraleDaSostituire"
        '
        'PanelValvole
        '
        resources.ApplyResources(Me.PanelValvole, "PanelValvole")
        Me.PanelValvole.BackColor = System.Drawing.Color.White
        Me.PanelValvole.Name = "PanelValvole"
        '
        'PanelSchermature
        '
        resources.ApplyResources(Me.PanelSchermature, "PanelSchermature")
        Me.PanelSchermature.BackColor = System.Drawing.Color.White
        Me.PanelSchermature.Controls.Add(Me.PanelSchermature_Dati)
        Me.PanelSchermature.Name = "PanelSchermature"
        '
        'PanelSchermature_Dati
        '
        resources.ApplyResources(Me.PanelSchermature_Dati, "PanelSchermature_Dati")
        Me.PanelSchermature_Dati.Controls.Add(Me.CtrConfronta_Schermature1)
        Me.PanelSchermature_Dati.Controls.Add(Me.PanelSchermature_Estensione)
        Me.PanelSchermature_Dati.Name = "PanelSchermature_Dati"
        '
        'CtrConfronta_Schermature1
        '
        resources.ApplyResources(Me.CtrConfronta_Schermature1, "CtrConfronta_Schermature1")
        Me.CtrConfronta_Schermature1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Schermature1.Name = "CtrConfronta_Schermature1"
        '
        'PanelSchermature_Estensione
        '
        resources.ApplyResources(Me.PanelSchermature_Estensione, "PanelSchermature_Estensione")
        Me.PanelSchermature_Estensione.Controls.Add(Me.LinkDeselezionaSchermature)
        Me.PanelSchermature_Estensione.Controls.Add(Me.LinkSelezionaSchermature)
        Me.PanelSchermature_Estensione.Controls.Add(Me.LabelX4)
        Me.PanelSchermature_Estensione.Controls.Add(Me.ListViewSerramentiSchermature)
        Me.PanelSchermature_Estensione.Controls.Add(Me.chkSchermatureTutte)
        Me.PanelSchermature_Estensione.Name = "PanelSchermature_Estensione"
        '
        'LinkDeselezionaSchermature
        '
        resources.ApplyResources(Me.LinkDeselezionaSchermature, "LinkDeselezionaSchermature")
        Me.LinkDeselezionaSchermature.LinkColor = System.Drawing.Color.Black
        Me.LinkDeselezionaSchermature.Name = "LinkDeselezionaSchermature"
        Me.LinkDeselezionaSchermature.TabStop = True
        '
        'LinkSelezionaSchermature
        '
        resources.ApplyResources(Me.LinkSelezionaSchermature, "LinkSelezionaSchermature")
        Me.LinkSelezionaSchermature.LinkColor = System.Drawing.Color.Black
        Me.LinkSelezionaSchermature.Name = "LinkSelezionaSchermature"
        Me.LinkSelezionaSchermature.TabStop = True
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX4, "LabelX4")
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.PaddingLeft = 20
        '
        'ListViewSerramentiSchermature
        '
        resources.ApplyResources(Me.ListViewSerramentiSchermature, "ListViewSerramentiSchermature")
        Me.ListViewSerramentiSchermature.HideSelection = False
        Me.ListViewSerramentiSchermature.Name = "ListViewSerramentiSchermature"
        Me.ListViewSerramentiSchermature.UseCompatibleStateImageBehavior = False
        '
        'chkSchermatureTutte
        '
        resources.ApplyResources(Me.chkSchermatureTutte, "chkSchermatureTutte")
        Me.chkSchermatureTutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSchermatureTutte.Name = "chkSchermatureTutte"
        Me.chkSchermatureTutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelPellicole
        '
        resources.ApplyResources(Me.PanelPellicole, "PanelPellicole")
        Me.PanelPellicole.BackColor = System.Drawing.Color.White
        Me.PanelPellicole.Name = "PanelPellicole"
        '
        'PanelVentilazioneMeccanica
        '
        resources.ApplyResources(Me.PanelVentilazioneMeccanica, "PanelVentilazioneMeccanica")
        Me.PanelVentilazioneMeccanica.BackColor = System.Drawing.Color.White
        Me.PanelVentilazioneMeccanica.Controls.Add(Me.CtrVentilazione1)
        Me.PanelVentilazioneMeccanica.Controls.Add(Me.LabelX7)
        Me.PanelVentilazioneMeccanica.Name = "PanelVentilazioneMeccanica"
        '
        'CtrVentilazione1
        '
        resources.ApplyResources(Me.CtrVentilazione1, "CtrVentilazione1")
        Me.CtrVentilazione1.BackColor = System.Drawing.Color.White
        Me.CtrVentilazione1.Confronta = False
        Me.CtrVentilazione1.DiZona = False
        Me.CtrVentilazione1.DiZonaVent = False
        Me.CtrVentilazione1.Modificato = True
        Me.CtrVentilazione1.Name = "CtrVentilazione1"
        Me.CtrVentilazione1.QualeServizio_Attivo = TERMOLOG.Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
        Me.CtrVentilazione1.Semplificato = False
        Me.CtrVentilazione1.VisibileAiuto = True
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX7, "LabelX7")
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.PaddingLeft = 23
        '
        'PanelUTA
        '
        resources.ApplyResources(Me.PanelUTA, "PanelUTA")
        Me.PanelUTA.BackColor = System.Drawing.Color.White
        Me.PanelUTA.Controls.Add(Me.CtrIMPIANTO_UTA1)
        Me.PanelUTA.Controls.Add(Me.PanelUTA_daSostituire)
        Me.PanelUTA.Name = "PanelUTA"
        '
        'CtrIMPIANTO_UTA1
        '
        resources.ApplyResources(Me.CtrIMPIANTO_UTA1, "CtrIMPIANTO_UTA1")
        Me.CtrIMPIANTO_UTA1.BackColor = System.Drawing.Color.White
        Me.CtrIMPIANTO_UTA1.Name = "CtrIMPIANTO_UTA1"
        Me.CtrIMPIANTO_UTA1.UTA = Nothing
        '
        'PanelUTA_daSostituire
        '
        Me.PanelUTA_daSostituire.Controls.Add(Me.lblUTA_daSostituire)
        resources.ApplyResources(Me.PanelUTA_daSostituire, "PanelUTA_daSostituire")
        Me.PanelUTA_daSostituire.Name = "PanelUTA_daSostituire"
        '
        'lblUTA_daSostituire
        '
        resources.ApplyResources(Me.lblUTA_daSostituire, "lblUTA_daSostituire")
        Me.lblUTA_daSostituire.Name = "lblUTA_daSostituire"
        '
        'PanelRelamping
        '
        resources.ApplyResources(Me.PanelRelamping, "PanelRelamping")
        Me.PanelRelamping.BackColor = System.Drawing.Color.White
        Me.PanelRelamping.Name = "PanelRelamping"
        '
        'PanelScheduling
        '
        resources.ApplyResources(Me.PanelScheduling, "PanelScheduling")
        Me.PanelScheduling.BackColor = System.Drawing.Color.White
        Me.PanelScheduling.Controls.Add(Me.PanelSchedulingTop)
        Me.PanelScheduling.Name = "PanelScheduling"
        '
        'PanelSchedulingTop
        '
        resources.ApplyResources(Me.PanelSchedulingTop, "PanelSchedulingTop")
        Me.PanelSchedulingTop.Controls.Add(Me.lblZRSchedule)
        Me.PanelSchedulingTop.Controls.Add(Me.Label56)
        Me.PanelSchedulingTop.Name = "PanelSchedulingTop"
        '
        'lblZRSchedule
        '
        resources.ApplyResources(Me.lblZRSchedule, "lblZRSchedule")
        Me.lblZRSchedule.Name = "lblZRSchedule"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'PanelContabilizzazione
        '
        resources.ApplyResources(Me.PanelContabilizzazione, "PanelContabilizzazione")
        Me.PanelContabilizzazione.BackColor = System.Drawing.Color.White
        Me.PanelContabilizzazione.Controls.Add(Me.LabelX9)
        Me.PanelContabilizzazione.Controls.Add(Me.lblContabilizzazione)
        Me.PanelContabilizzazione.Name = "PanelContabilizzazione"
        '
        'LabelX9
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX9, "LabelX9")
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.PaddingLeft = 23
        '
        'lblContabilizzazione
        '
        resources.ApplyResources(Me.lblContabilizzazione, "lblContabilizzazione")
        Me.lblContabilizzazione.Name = "lblContabilizzazione"
        '
        'PanelSostPompe_Circolazione
        '
        resources.ApplyResources(Me.PanelSostPompe_Circolazione, "PanelSostPompe_Circolazione")
        Me.PanelSostPompe_Circolazione.BackColor = System.Drawing.Color.White
        Me.PanelSostPompe_Circolazione.Controls.Add(Me.CtrIMPIANTO_Distribuzione_FabbEl1)
        Me.PanelSostPompe_Circolazione.Controls.Add(Me.lblSostPompe)
        Me.PanelSostPompe_Circolazione.Controls.Add(Me.LabelX10)
        Me.PanelSostPompe_Circolazione.Name = "PanelSostPompe_Circolazione"
        '
        'CtrIMPIANTO_Distribuzione_FabbEl1
        '
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = False
        resources.ApplyResources(Me.CtrIMPIANTO_Distribuzione_FabbEl1, "CtrIMPIANTO_Distribuzione_FabbEl1")
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.BackColor = System.Drawing.Color.White
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Eta = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento = -1
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.FunzionamentoVisibile = False
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Name = "CtrIMPIANTO_Distribuzione_FabbEl1"
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = 0.0R
        '
        'lblSostPompe
        '
        resources.ApplyResources(Me.lblSostPompe, "lblSostPompe")
        Me.lblSostPompe.Name = "lblSostPompe"
        '
        'LabelX10
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX10, "LabelX10")
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.PaddingLeft = 23
        '
        'PanelTermicoFoto
        '
        resources.ApplyResources(Me.PanelTermicoFoto, "PanelTermicoFoto")
        Me.PanelTermicoFoto.BackColor = System.Drawing.Color.White
        Me.PanelTermicoFoto.Name = "PanelTermicoFoto"
        '
        'txtDescrizioneSostituzione
        '
        Me.txtDescrizioneSostituzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDescrizioneSostituzione, "txtDescrizioneSostituzione")
        Me.txtDescrizioneSostituzione.Name = "txtDescrizioneSostituzione"
        Me.txtDescrizioneSostituzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtDescrizioneSostituzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtDescrizioneSostituzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.AlfaNumerico
        Me.ToolTip1.SetToolTip(Me.txtDescrizioneSostituzione, resources.GetString("txtDescrizioneSostituzione.ToolTip"))
        Me.txtDescrizioneSostituzione.ValoreMaxValidazione = 0R
        Me.txtDescrizioneSostituzione.ValoreMinValidazione = 0R
        '
        'btnProgettoSeleziona
        '
        Me.btnProgettoSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgettoSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgettoSeleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProgettoSeleziona.EnableMarkup = False
        Me.btnProgettoSeleziona.FadeEffect = False
        Me.btnProgettoSeleziona.FocusCuesEnabled = False
        Me.btnProgettoSeleziona.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnProgettoSeleziona, "btnProgettoSeleziona")
        Me.btnProgettoSeleziona.Name = "btnProgettoSeleziona"
        Me.btnProgettoSeleziona.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnProgettoSeleziona.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnProgettoSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgettoSeleziona.SymbolSize = 1.0!
        Me.btnProgettoSeleziona.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnProgettoSeleziona, resources.GetString("btnProgettoSeleziona.ToolTip"))
        '
        'btnProgettoNuovo
        '
        Me.btnProgettoNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgettoNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgettoNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProgettoNuovo.EnableMarkup = False
        Me.btnProgettoNuovo.FadeEffect = False
        Me.btnProgettoNuovo.FocusCuesEnabled = False
        Me.btnProgettoNuovo.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnProgettoNuovo, "btnProgettoNuovo")
        Me.btnProgettoNuovo.Name = "btnProgettoNuovo"
        Me.btnProgettoNuovo.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnProgettoNuovo.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnProgettoNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgettoNuovo.SymbolSize = 1.0!
        Me.btnProgettoNuovo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnProgettoNuovo, resources.GetString("btnProgettoNuovo.ToolTip"))
        '
        'btnProgettoApri
        '
        Me.btnProgettoApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgettoApri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgettoApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProgettoApri.EnableMarkup = False
        Me.btnProgettoApri.FadeEffect = False
        Me.btnProgettoApri.FocusCuesEnabled = False
        Me.btnProgettoApri.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnProgettoApri, "btnProgettoApri")
        Me.btnProgettoApri.Name = "btnProgettoApri"
        Me.btnProgettoApri.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnProgettoApri.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnProgettoApri.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgettoApri.SymbolSize = 1.0!
        Me.btnProgettoApri.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnProgettoApri, resources.GetString("btnProgettoApri.ToolTip"))
        '
        'btnProgettoRaccolta
        '
        Me.btnProgettoRaccolta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgettoRaccolta.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgettoRaccolta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProgettoRaccolta.EnableMarkup = False
        Me.btnProgettoRaccolta.FadeEffect = False
        Me.btnProgettoRaccolta.FocusCuesEnabled = False
        Me.btnProgettoRaccolta.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        resources.ApplyResources(Me.btnProgettoRaccolta, "btnProgettoRaccolta")
        Me.btnProgettoRaccolta.Name = "btnProgettoRaccolta"
        Me.btnProgettoRaccolta.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnProgettoRaccolta.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnProgettoRaccolta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgettoRaccolta.SymbolSize = 1.0!
        Me.btnProgettoRaccolta.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnProgettoRaccolta, resources.GetString("btnProgettoRaccolta.ToolTip"))
        '
        'PanelInizio
        '
        resources.ApplyResources(Me.PanelInizio, "PanelInizio")
        Me.PanelInizio.BackColor = System.Drawing.Color.Transparent
        Me.PanelInizio.Controls.Add(Me.cmbTipoIntervento)
        Me.PanelInizio.Name = "PanelInizio"
        '
        'cmbTipoIntervento
        '
        resources.ApplyResources(Me.cmbTipoIntervento, "cmbTipoIntervento")
        Me.cmbTipoIntervento.DisplayMember = "Text"
        Me.cmbTipoIntervento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIntervento.FormattingEnabled = True
        Me.cmbTipoIntervento.Name = "cmbTipoIntervento"
        Me.cmbTipoIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ExpandablePanelDescrizione
        '
        Me.ExpandablePanelDescrizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDescrizione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelDescrizione.Controls.Add(Me.txtDescrizioneSostituzione)
        Me.ExpandablePanelDescrizione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDescrizione, "ExpandablePanelDescrizione")
        Me.ExpandablePanelDescrizione.Expanded = False
        Me.ExpandablePanelDescrizione.ExpandedBounds = New System.Drawing.Rectangle(5, 0, 786, 100)
        Me.ExpandablePanelDescrizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDescrizione.Name = "ExpandablePanelDescrizione"
        Me.ExpandablePanelDescrizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDescrizione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDescrizione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDescrizione.Style.GradientAngle = 90
        Me.ExpandablePanelDescrizione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDescrizione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDescrizione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelDescrizione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDescrizione.TitleStyle.GradientAngle = 90
        '
        'PanelVariante
        '
        resources.ApplyResources(Me.PanelVariante, "PanelVariante")
        Me.PanelVariante.BackColor = System.Drawing.Color.White
        Me.PanelVariante.Controls.Add(Me.TipProgettoAvanzatoRaccolta)
        Me.PanelVariante.Controls.Add(Me.TipProgettoAvanzatoNuovo)
        Me.PanelVariante.Controls.Add(Me.LabelX6)
        Me.PanelVariante.Controls.Add(Me.TipProgettoAvanzato)
        Me.PanelVariante.Controls.Add(Me.LabelX5)
        Me.PanelVariante.Controls.Add(Me.lblProgettoRaccolta)
        Me.PanelVariante.Controls.Add(Me.btnProgettoRaccolta)
        Me.PanelVariante.Controls.Add(Me.lblProgettoNuovo)
        Me.PanelVariante.Controls.Add(Me.lblProgettoSeleziona)
        Me.PanelVariante.Controls.Add(Me.LabelX12)
        Me.PanelVariante.Controls.Add(Me.btnProgettoApri)
        Me.PanelVariante.Controls.Add(Me.btnProgettoNuovo)
        Me.PanelVariante.Controls.Add(Me.lblProgetto)
        Me.PanelVariante.Controls.Add(Me.btnProgettoSeleziona)
        Me.PanelVariante.Controls.Add(Me.Label5)
        Me.PanelVariante.Name = "PanelVariante"
        '
        'TipProgettoAvanzatoRaccolta
        '
        Me.TipProgettoAvanzatoRaccolta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipProgettoAvanzatoRaccolta, "TipProgettoAvanzatoRaccolta")
        Me.TipProgettoAvanzatoRaccolta.Name = "TipProgettoAvanzatoRaccolta"
        Me.TipProgettoAvanzatoRaccolta.TabStop = False
        '
        'TipProgettoAvanzatoNuovo
        '
        Me.TipProgettoAvanzatoNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipProgettoAvanzatoNuovo, "TipProgettoAvanzatoNuovo")
        Me.TipProgettoAvanzatoNuovo.Name = "TipProgettoAvanzatoNuovo"
        Me.TipProgettoAvanzatoNuovo.TabStop = False
        '
        'LabelX6
        '
        resources.ApplyResources(Me.LabelX6, "LabelX6")
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Name = "LabelX6"
        '
        'TipProgettoAvanzato
        '
        Me.TipProgettoAvanzato.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipProgettoAvanzato, "TipProgettoAvanzato")
        Me.TipProgettoAvanzato.Name = "TipProgettoAvanzato"
        Me.TipProgettoAvanzato.TabStop = False
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX5, "LabelX5")
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.PaddingLeft = 20
        Me.LabelX5.SingleLineColor = System.Drawing.Color.Cornsilk
        Me.LabelX5.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX5.WordWrap = True
        '
        'lblProgettoRaccolta
        '
        resources.ApplyResources(Me.lblProgettoRaccolta, "lblProgettoRaccolta")
        Me.lblProgettoRaccolta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProgettoRaccolta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProgettoRaccolta.Name = "lblProgettoRaccolta"
        Me.lblProgettoRaccolta.WordWrap = True
        '
        'lblProgettoNuovo
        '
        resources.ApplyResources(Me.lblProgettoNuovo, "lblProgettoNuovo")
        Me.lblProgettoNuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProgettoNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProgettoNuovo.Name = "lblProgettoNuovo"
        '
        'lblProgettoSeleziona
        '
        resources.ApplyResources(Me.lblProgettoSeleziona, "lblProgettoSeleziona")
        Me.lblProgettoSeleziona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProgettoSeleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProgettoSeleziona.Name = "lblProgettoSeleziona"
        '
        'LabelX12
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX12, "LabelX12")
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.PaddingLeft = 20
        Me.LabelX12.SingleLineColor = System.Drawing.Color.Cornsilk
        '
        'lblProgetto
        '
        resources.ApplyResources(Me.lblProgetto, "lblProgetto")
        Me.lblProgetto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProgetto.Name = "lblProgetto"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'PanelColonnine
        '
        resources.ApplyResources(Me.PanelColonnine, "PanelColonnine")
        Me.PanelColonnine.BackColor = System.Drawing.Color.White
        Me.PanelColonnine.Name = "PanelColonnine"
        '
        'PanelBarriere
        '
        resources.ApplyResources(Me.PanelBarriere, "PanelBarriere")
        Me.PanelBarriere.BackColor = System.Drawing.Color.White
        Me.PanelBarriere.Name = "PanelBarriere"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "parete_16.png")
        Me.ImageList1.Images.SetKeyName(1, "16_pavimento_terreno.png")
        Me.ImageList1.Images.SetKeyName(2, "copertura_16.png")
        Me.ImageList1.Images.SetKeyName(3, "finestra_16.png")
        Me.ImageList1.Images.SetKeyName(4, "pavimento_16.png")
        Me.ImageList1.Images.SetKeyName(5, "porta_16.png")
        '
        'PanelInterventoTop
        '
        resources.ApplyResources(Me.PanelInterventoTop, "PanelInterventoTop")
        Me.PanelInterventoTop.Controls.Add(Me.PanelChiusure)
        Me.PanelInterventoTop.Controls.Add(Me.PanelUTA)
        Me.PanelInterventoTop.Controls.Add(Me.PanelStruttura)
        Me.PanelInterventoTop.Controls.Add(Me.PanelSchermature)
        Me.PanelInterventoTop.Controls.Add(Me.PanelTermicoFoto)
        Me.PanelInterventoTop.Controls.Add(Me.PanelVentilazioneMeccanica)
        Me.PanelInterventoTop.Controls.Add(Me.PanelContabilizzazione)
        Me.PanelInterventoTop.Controls.Add(Me.PanelSostPompe_Circolazione)
        Me.PanelInterventoTop.Controls.Add(Me.PanelBACS)
        Me.PanelInterventoTop.Controls.Add(Me.PanelVariante)
        Me.PanelInterventoTop.Controls.Add(Me.PanelRelamping)
        Me.PanelInterventoTop.Controls.Add(Me.PanelValvole)
        Me.PanelInterventoTop.Controls.Add(Me.PanelPellicole)
        Me.PanelInterventoTop.Controls.Add(Me.PanelColonnine)
        Me.PanelInterventoTop.Controls.Add(Me.PanelBarriere)
        Me.PanelInterventoTop.Controls.Add(Me.PanelGeneratore)
        Me.PanelInterventoTop.Controls.Add(Me.PanelScheduling)
        Me.PanelInterventoTop.Name = "PanelInterventoTop"
        '
        'PanelChiusure
        '
        resources.ApplyResources(Me.PanelChiusure, "PanelChiusure")
        Me.PanelChiusure.BackColor = System.Drawing.Color.White
        Me.PanelChiusure.Controls.Add(Me.PanelChiusure_Dati)
        Me.PanelChiusure.Name = "PanelChiusure"
        '
        'PanelChiusure_Dati
        '
        resources.ApplyResources(Me.PanelChiusure_Dati, "PanelChiusure_Dati")
        Me.PanelChiusure_Dati.Controls.Add(Me.CtrConfronta_Chiusure1)
        Me.PanelChiusure_Dati.Controls.Add(Me.PanelChiusure_Estensione)
        Me.PanelChiusure_Dati.Name = "PanelChiusure_Dati"
        '
        'CtrConfronta_Chiusure1
        '
        resources.ApplyResources(Me.CtrConfronta_Chiusure1, "CtrConfronta_Chiusure1")
        Me.CtrConfronta_Chiusure1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Chiusure1.Name = "CtrConfronta_Chiusure1"
        '
        'PanelChiusure_Estensione
        '
        resources.ApplyResources(Me.PanelChiusure_Estensione, "PanelChiusure_Estensione")
        Me.PanelChiusure_Estensione.Controls.Add(Me.LinkDeselezionaChiusure)
        Me.PanelChiusure_Estensione.Controls.Add(Me.LinkSelezionaChiusure)
        Me.PanelChiusure_Estensione.Controls.Add(Me.LabelX3)
        Me.PanelChiusure_Estensione.Controls.Add(Me.ListViewSerramentiChiusure)
        Me.PanelChiusure_Estensione.Controls.Add(Me.chkChiusureTutte)
        Me.PanelChiusure_Estensione.Name = "PanelChiusure_Estensione"
        '
        'LinkDeselezionaChiusure
        '
        resources.ApplyResources(Me.LinkDeselezionaChiusure, "LinkDeselezionaChiusure")
        Me.LinkDeselezionaChiusure.LinkColor = System.Drawing.Color.Black
        Me.LinkDeselezionaChiusure.Name = "LinkDeselezionaChiusure"
        Me.LinkDeselezionaChiusure.TabStop = True
        '
        'LinkSelezionaChiusure
        '
        resources.ApplyResources(Me.LinkSelezionaChiusure, "LinkSelezionaChiusure")
        Me.LinkSelezionaChiusure.LinkColor = System.Drawing.Color.Black
        Me.LinkSelezionaChiusure.Name = "LinkSelezionaChiusure"
        Me.LinkSelezionaChiusure.TabStop = True
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 20
        '
        'ListViewSerramentiChiusure
        '
        resources.ApplyResources(Me.ListViewSerramentiChiusure, "ListViewSerramentiChiusure")
        Me.ListViewSerramentiChiusure.HideSelection = False
        Me.ListViewSerramentiChiusure.Name = "ListViewSerramentiChiusure"
        Me.ListViewSerramentiChiusure.UseCompatibleStateImageBehavior = False
        '
        'chkChiusureTutte
        '
        resources.ApplyResources(Me.chkChiusureTutte, "chkChiusureTutte")
        Me.chkChiusureTutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkChiusureTutte.Name = "chkChiusureTutte"
        Me.chkChiusureTutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ctrTabellaCommi
        '
        resources.ApplyResources(Me.ctrTabellaCommi, "ctrTabellaCommi")
        Me.ctrTabellaCommi.BackColor = System.Drawing.Color.White
        Me.ctrTabellaCommi.Name = "ctrTabellaCommi"
        '
        'CtrConfronta_Costi1
        '
        resources.ApplyResources(Me.CtrConfronta_Costi1, "CtrConfronta_Costi1")
        Me.CtrConfronta_Costi1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Costi1.CostoIntervento = Nothing
        Me.CtrConfronta_Costi1.Dettagliato = False
        Me.CtrConfronta_Costi1.Modificato = False
        Me.CtrConfronta_Costi1.Name = "CtrConfronta_Costi1"
        Me.CtrConfronta_Costi1.Serramento = False
        Me.CtrConfronta_Costi1.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
        Me.CtrConfronta_Costi1.Sostituzione = Nothing
        Me.CtrConfronta_Costi1.Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        Me.CtrConfronta_Costi1.TipoREN = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO
        Me.CtrConfronta_Costi1.TipoStruttura = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
        '
        'ctrConfrontaIntervento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ctrTabellaCommi)
        Me.Controls.Add(Me.CtrConfronta_Costi1)
        Me.Controls.Add(Me.PanelInterventoTop)
        Me.Controls.Add(Me.ExpandablePanelDescrizione)
        Me.Controls.Add(Me.PanelInizio)
        Me.Name = "ctrConfrontaIntervento"
        Me.PanelStruttura.ResumeLayout(False)
        Me.PanelStruttura.PerformLayout()
        Me.PanelStruttura_Estensione.ResumeLayout(False)
        Me.PanelRinforzi.ResumeLayout(False)
        Me.PanelRinforzi.PerformLayout()
        CType(Me.PicBoxTravilog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOpzioni_CalcoloArea.ResumeLayout(False)
        Me.PanelOpzioni_CalcoloArea.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelStatoDiFatto.ResumeLayout(False)
        Me.PanelStatoDiFatto.PerformLayout()
        Me.tblStatoDiFatto.ResumeLayout(False)
        Me.tblStatoDiFatto.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelEsposizione.ResumeLayout(False)
        Me.PanelIntervento.ResumeLayout(False)
        Me.PanelIntervento.PerformLayout()
        Me.tblIntervento.ResumeLayout(False)
        Me.tblIntervento.PerformLayout()
        Me.PanelBACS.ResumeLayout(False)
        Me.PanelBACS.PerformLayout()
        Me.PanelBACSCosto.ResumeLayout(False)
        Me.PanelGeneratore.ResumeLayout(False)
        Me.PanelGeneratore.PerformLayout()
        Me.PanelSostGen_Accumulo_2014.ResumeLayout(False)
        Me.PanelSostGen_Accumulo_2014.PerformLayout()
        Me.PanelSostGen_Centrale_2014.ResumeLayout(False)
        Me.PanelSostGen_Centrale_2014.PerformLayout()
        Me.PanelSchermature.ResumeLayout(False)
        Me.PanelSchermature.PerformLayout()
        Me.PanelSchermature_Dati.ResumeLayout(False)
        Me.PanelSchermature_Dati.PerformLayout()
        Me.PanelSchermature_Estensione.ResumeLayout(False)
        Me.PanelSchermature_Estensione.PerformLayout()
        Me.PanelVentilazioneMeccanica.ResumeLayout(False)
        Me.PanelVentilazioneMeccanica.PerformLayout()
        Me.PanelUTA.ResumeLayout(False)
        Me.PanelUTA.PerformLayout()
        Me.PanelUTA_daSostituire.ResumeLayout(False)
        Me.PanelUTA_daSostituire.PerformLayout()
        Me.PanelScheduling.ResumeLayout(False)
        Me.PanelScheduling.PerformLayout()
        Me.PanelSchedulingTop.ResumeLayout(False)
        Me.PanelSchedulingTop.PerformLayout()
        Me.PanelContabilizzazione.ResumeLayout(False)
        Me.PanelSostPompe_Circolazione.ResumeLayout(False)
        Me.PanelSostPompe_Circolazione.PerformLayout()
        Me.PanelInizio.ResumeLayout(False)
        Me.ExpandablePanelDescrizione.ResumeLayout(False)
        Me.ExpandablePanelDescrizione.PerformLayout()
        Me.PanelVariante.ResumeLayout(False)
        Me.PanelVariante.PerformLayout()
        CType(Me.TipProgettoAvanzatoRaccolta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipProgettoAvanzatoNuovo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipProgettoAvanzato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInterventoTop.ResumeLayout(False)
        Me.PanelInterventoTop.PerformLayout()
        Me.PanelChiusure.ResumeLayout(False)
        Me.PanelChiusure.PerformLayout()
        Me.PanelChiusure_Dati.ResumeLayout(False)
        Me.PanelChiusure_Dati.PerformLayout()
        Me.PanelChiusure_Estensione.ResumeLayout(False)
        Me.PanelChiusure_Estensione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
