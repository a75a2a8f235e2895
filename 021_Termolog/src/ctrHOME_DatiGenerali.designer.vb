Partial Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrHOME_DatiGenerali))
        Me.PanelGRANDE_SINISTRA = New System.Windows.Forms.Panel()
        Me.PanelPrincipale = New System.Windows.Forms.Panel()
        Me.ExpandablePanelImmobile = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelImmobile = New System.Windows.Forms.Panel()
        Me.PanelSuperficie = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtS_Coperture_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtS_Pavimento_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.txtS_Parete_ZNR = New RensaTra.Controlli.LogicalTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtS_Coperture_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtS_Pavimento_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtS_Parete_Esterno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.PanelRicavaSuperficie = New System.Windows.Forms.Panel()
        Me.lblSuperficieTOT = New DevComponents.DotNetBar.LabelX()
        Me.chkS_Automatico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelGeometria_Zona = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtHMediaLorda_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtHMediaNetta_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtVNetto_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtSupLorda_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtVLordo_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtSupUtile_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me._Label1_24 = New System.Windows.Forms.Label()
        Me._Label1_8 = New System.Windows.Forms.Label()
        Me.PanelRicavaGeometria = New System.Windows.Forms.Panel()
        Me.chkRicavaDimensioniGrafica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tipRicavaDimensioniGrafica = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ExpandablePanelAPE_AQE = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tblAPE_AQE = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCodiceEdScolastico = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.chkServizioEnergia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblComuneCatastale = New System.Windows.Forms.Label()
        Me.lblCopertura_APE_Legge90 = New System.Windows.Forms.Label()
        Me.lblStruttura_APE_Legge90 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtMotivazioneRilascio_ALTRO = New System.Windows.Forms.TextBox()
        Me.lblTipoEdificio = New System.Windows.Forms.Label()
        Me.lblCostruttiva_APE_Legge90 = New System.Windows.Forms.Label()
        Me.lblTecnico = New System.Windows.Forms.Label()
        Me.lblDataRilascio = New System.Windows.Forms.Label()
        Me.PictureBoxMotivazioneRilascio = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbMotivazioneRilascio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtComuneCatastale = New System.Windows.Forms.TextBox()
        Me.LookupCertificatore = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.DTRilascioCertificato = New System.Windows.Forms.DateTimePicker()
        Me.cmbCopertura_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCopertura_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.cmbTipoCertificatore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCostruttiva_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStruttura_APE_Legge90 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCostruttiva_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.txtStruttura_ALTRO_APE_Legge90 = New System.Windows.Forms.TextBox()
        Me.cmbTipoEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBoxCaratteristicheCostruttive = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblCaratteristicheCostruttive_APE_Legge90 = New System.Windows.Forms.Label()
        Me.PictureBoxServizioEnergia = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblInQualitàDi = New System.Windows.Forms.Label()
        Me.txtCodiceEdScolastico = New System.Windows.Forms.TextBox()
        Me.ExpandablePanelDIA = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblDatiAggiuntivi = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbTipoAutorizzazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.lblTipoAutorizzazione = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DTDataDIA = New System.Windows.Forms.DateTimePicker()
        Me.DTConcEdil = New System.Windows.Forms.DateTimePicker()
        Me.DTVariante = New System.Windows.Forms.DateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBoxDIA = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.txtNConcedil = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNVariante = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNDIA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExpandablePanelAnteOperam = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelInterventi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelInterevnto = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblIntervento = New System.Windows.Forms.TableLayoutPanel()
        Me.tblCheckSuperbonus = New System.Windows.Forms.TableLayoutPanel()
        Me.ChkSal = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxReddito = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkReddito = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxSal = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblMite = New System.Windows.Forms.Label()
        Me.cmbTipoSuperBonus = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblIntervento = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me.cmbClassificazione = New RensaTra.Controlli.LogicalHighlighted()
        Me.cmbIntervento = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNormativa = New DevComponents.DotNetBar.LabelX()
        Me.lblSuperBonus = New System.Windows.Forms.Label()
        Me.TableLayoutPanelPratica = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAPE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkLegge10 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSuperBonus = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkMillesimi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDiagnosi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblNrUI = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tblCheckIntervento = New System.Windows.Forms.TableLayoutPanel()
        Me.ChkSoloGeneratore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ChkCoinvolgeImpianto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxristrRilevante = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkristrRilevante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxCoinvolgeImpianto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblTrasmittanzaPiemonte = New System.Windows.Forms.Label()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.ChkMite = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelPiemonte = New System.Windows.Forms.Panel()
        Me.cmbTrasmittanzaPiemonte = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkmanutenzionePiemonte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelBonusFiscali = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBoxInterventoTuttiSerramenti = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioStrumentale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxStrumentale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkInterventoTuttiSerramenti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNrUI = New RensaTra.Controlli.LogicalHighlighted()
        Me.ChkIRPEF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblVerbale = New System.Windows.Forms.Label()
        Me.PanelVerbale = New System.Windows.Forms.Panel()
        Me.PictureBoxVerbale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.DTDataVerbale = New System.Windows.Forms.DateTimePicker()
        Me.ExpandablePanelIndirizzo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblComune = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCAP = New RensaTra.Controlli.LogicalTextBox()
        Me.txtImmobile = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblImmobile = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtComune = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtNCivico = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblCoordinateGIS = New System.Windows.Forms.Label()
        Me.TableLayoutPanelCoordinateGIS = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCoordinateGISLon = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCoordinateGISLat = New RensaTra.Controlli.LogicalTextBox()
        Me.btnCoordinateGIS = New DevComponents.DotNetBar.ButtonX()
        Me.btnMapsIndirizzo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMapsCoordinate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMapsImmagine = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCoordinateArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PanelAllega = New System.Windows.Forms.Panel()
        Me.PanelNorma = New System.Windows.Forms.Panel()
        Me.PanelVecchieNorme = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelNorma = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbDecreto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelNorme2013_2012 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelImpostazioni = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBoxCalcoloProgetto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PictureBoxFiloFisso = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEseguiCalcoloProgetto_C = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEseguiCalcoloProgetto_H = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblCalcoloProgetto = New System.Windows.Forms.Label()
        Me.cmbFiloFisso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelFiloFisso = New System.Windows.Forms.Label()
        Me.PictureBoxAlbedo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.pctAlbedo = New System.Windows.Forms.PictureBox()
        Me.cmbAlbedo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBoxMetodoCalcoloZNR = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbZCAnaliticoTabellare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PictureBoxMetodoCalcolo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LabelCalcoloZNR = New System.Windows.Forms.Label()
        Me.LabelCalcoloCT = New System.Windows.Forms.Label()
        Me.cmbCTAnaliticoTabellare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCalcoloProgettoC = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBoxAnaliticoterreno = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkPontiAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblStruVersoTerreno = New System.Windows.Forms.Label()
        Me.PanelCheckEdificio = New System.Windows.Forms.Panel()
        Me.LinkLabelSsuV = New System.Windows.Forms.LinkLabel()
        Me.PictureBoxNonMetanizzata = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkEdificioEnergiaQuasiZero = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxNZEB = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkAreaNonMetanizzata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAnnoCostruzione = New RensaTra.Controlli.LogicalTextBox()
        Me.PictureBoxVincolato = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioVincolato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEdificioPubblico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxZonaCompletamento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PictureBoxCentroStorico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioInZonaCompletamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxPubblico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEdificioUsoPubblico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxUsoPubblico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioInCentroStorico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelTAB = New System.Windows.Forms.Panel()
        Me.btnAllegati = New System.Windows.Forms.Label()
        Me.btnImpostazioni = New System.Windows.Forms.Label()
        Me.btnEdificio = New System.Windows.Forms.Label()
        Me.PanelCopertina = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.pctCopertina = New System.Windows.Forms.PictureBox()
        Me.SFD = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRegistra = New System.Windows.Forms.Panel()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.PanelGRANDE_SINISTRA.SuspendLayout()
        Me.PanelPrincipale.SuspendLayout()
        Me.ExpandablePanelImmobile.SuspendLayout()
        Me.PanelImmobile.SuspendLayout()
        Me.PanelSuperficie.SuspendLayout()
        Me.PanelRicavaSuperficie.SuspendLayout()
        Me.PanelGeometria_Zona.SuspendLayout()
        Me.PanelRicavaGeometria.SuspendLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelAPE_AQE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tblAPE_AQE.SuspendLayout()
        CType(Me.PictureBoxMotivazioneRilascio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCaratteristicheCostruttive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxServizioEnergia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDIA.SuspendLayout()
        Me.tblDatiAggiuntivi.SuspendLayout()
        CType(Me.PictureBoxDIA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelInterevnto.SuspendLayout()
        Me.tblIntervento.SuspendLayout()
        Me.tblCheckSuperbonus.SuspendLayout()
        CType(Me.PictureBoxReddito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelPratica.SuspendLayout()
        Me.tblCheckIntervento.SuspendLayout()
        CType(Me.PictureBoxristrRilevante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCoinvolgeImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMite.SuspendLayout()
        Me.PanelPiemonte.SuspendLayout()
        Me.PanelBonusFiscali.SuspendLayout()
        CType(Me.PictureBoxInterventoTuttiSerramenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxStrumentale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVerbale.SuspendLayout()
        CType(Me.PictureBoxVerbale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelIndirizzo.SuspendLayout()
        Me.tblComune.SuspendLayout()
        Me.TableLayoutPanelCoordinateGIS.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelNorma.SuspendLayout()
        Me.PanelVecchieNorme.SuspendLayout()
        Me.TableLayoutPanelNorma.SuspendLayout()
        Me.PanelNorme2013_2012.SuspendLayout()
        Me.TableLayoutPanelImpostazioni.SuspendLayout()
        CType(Me.PictureBoxCalcoloProgetto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFiloFisso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxAlbedo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctAlbedo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMetodoCalcoloZNR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMetodoCalcolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxAnaliticoterreno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCheckEdificio.SuspendLayout()
        CType(Me.PictureBoxNonMetanizzata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNZEB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxVincolato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxZonaCompletamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPubblico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxUsoPubblico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDescrizione.SuspendLayout()
        Me.PanelTAB.SuspendLayout()
        Me.PanelCopertina.SuspendLayout()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRegistra.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelGRANDE_SINISTRA
        '
        resources.ApplyResources(Me.PanelGRANDE_SINISTRA, "PanelGRANDE_SINISTRA")
        Me.PanelGRANDE_SINISTRA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.PanelGRANDE_SINISTRA.Controls.Add(Me.PanelPrincipale)
        Me.PanelGRANDE_SINISTRA.Controls.Add(Me.PanelCuscino)
        Me.PanelGRANDE_SINISTRA.Controls.Add(Me.PanelLeft)
        Me.PanelGRANDE_SINISTRA.Name = "PanelGRANDE_SINISTRA"
        '
        'PanelPrincipale
        '
        resources.ApplyResources(Me.PanelPrincipale, "PanelPrincipale")
        Me.PanelPrincipale.BackColor = System.Drawing.Color.White
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelImmobile)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelAPE_AQE)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelDIA)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelAnteOperam)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelInterventi)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelInterevnto)
        Me.PanelPrincipale.Controls.Add(Me.ExpandablePanelIndirizzo)
        Me.PanelPrincipale.Name = "PanelPrincipale"
        '
        'ExpandablePanelImmobile
        '
        '
        '
        '
        Me.ExpandablePanelImmobile.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelImmobile.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelImmobile.Controls.Add(Me.PanelImmobile)
        '
        '
        '
        Me.ExpandablePanelImmobile.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelImmobile, "ExpandablePanelImmobile")
        Me.ExpandablePanelImmobile.Expanded = False
        Me.ExpandablePanelImmobile.ExpandedBounds = New System.Drawing.Rectangle(10, 392, 1125, 289)
        Me.ExpandablePanelImmobile.HideControlsWhenCollapsed = True
        Me.ExpandablePanelImmobile.Name = "ExpandablePanelImmobile"
        '
        '
        '
        Me.ExpandablePanelImmobile.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelImmobile.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelImmobile.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelImmobile.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelImmobile.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelImmobile.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelImmobile.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelImmobile.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelImmobile.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelImmobile.TitleStyle.GradientAngle = 90
        '
        'PanelImmobile
        '
        resources.ApplyResources(Me.PanelImmobile, "PanelImmobile")
        Me.PanelImmobile.BackColor = System.Drawing.Color.White
        Me.PanelImmobile.Controls.Add(Me.PanelSuperficie)
        Me.PanelImmobile.Controls.Add(Me.PanelRicavaSuperficie)
        Me.PanelImmobile.Controls.Add(Me.PanelGeometria_Zona)
        Me.PanelImmobile.Controls.Add(Me.PanelRicavaGeometria)
        Me.PanelImmobile.Name = "PanelImmobile"
        '
        'PanelSuperficie
        '
        resources.ApplyResources(Me.PanelSuperficie, "PanelSuperficie")
        Me.PanelSuperficie.BackColor = System.Drawing.Color.White
        Me.PanelSuperficie.Controls.Add(Me.Label2)
        Me.PanelSuperficie.Controls.Add(Me.Label4)
        Me.PanelSuperficie.Controls.Add(Me.Label5)
        Me.PanelSuperficie.Controls.Add(Me.Label36)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Coperture_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Pavimento_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Parete_ZNR)
        Me.PanelSuperficie.Controls.Add(Me.Label35)
        Me.PanelSuperficie.Controls.Add(Me.Label34)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Coperture_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label31)
        Me.PanelSuperficie.Controls.Add(Me.Label33)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Pavimento_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label29)
        Me.PanelSuperficie.Controls.Add(Me.Label30)
        Me.PanelSuperficie.Controls.Add(Me.txtS_Parete_Esterno)
        Me.PanelSuperficie.Controls.Add(Me.Label32)
        Me.PanelSuperficie.Controls.Add(Me.Label39)
        Me.PanelSuperficie.Name = "PanelSuperficie"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Name = "Label36"
        '
        'txtS_Coperture_ZNR
        '
        Me.txtS_Coperture_ZNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Coperture_ZNR, "txtS_Coperture_ZNR")
        Me.txtS_Coperture_ZNR.Name = "txtS_Coperture_ZNR"
        Me.txtS_Coperture_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Coperture_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Coperture_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Coperture_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Coperture_ZNR.ValoreMinValidazione = 0R
        '
        'txtS_Pavimento_ZNR
        '
        Me.txtS_Pavimento_ZNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Pavimento_ZNR, "txtS_Pavimento_ZNR")
        Me.txtS_Pavimento_ZNR.Name = "txtS_Pavimento_ZNR"
        Me.txtS_Pavimento_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Pavimento_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Pavimento_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Pavimento_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Pavimento_ZNR.ValoreMinValidazione = 0R
        '
        'txtS_Parete_ZNR
        '
        Me.txtS_Parete_ZNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Parete_ZNR, "txtS_Parete_ZNR")
        Me.txtS_Parete_ZNR.Name = "txtS_Parete_ZNR"
        Me.txtS_Parete_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Parete_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Parete_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Parete_ZNR.ValoreMaxValidazione = 0R
        Me.txtS_Parete_ZNR.ValoreMinValidazione = 0R
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Name = "Label34"
        '
        'txtS_Coperture_Esterno
        '
        Me.txtS_Coperture_Esterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Coperture_Esterno, "txtS_Coperture_Esterno")
        Me.txtS_Coperture_Esterno.Name = "txtS_Coperture_Esterno"
        Me.txtS_Coperture_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Coperture_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Coperture_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Coperture_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Coperture_Esterno.ValoreMinValidazione = 0R
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Name = "Label31"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Name = "Label33"
        '
        'txtS_Pavimento_Esterno
        '
        Me.txtS_Pavimento_Esterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Pavimento_Esterno, "txtS_Pavimento_Esterno")
        Me.txtS_Pavimento_Esterno.Name = "txtS_Pavimento_Esterno"
        Me.txtS_Pavimento_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Pavimento_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Pavimento_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Pavimento_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Pavimento_Esterno.ValoreMinValidazione = 0R
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'txtS_Parete_Esterno
        '
        Me.txtS_Parete_Esterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtS_Parete_Esterno, "txtS_Parete_Esterno")
        Me.txtS_Parete_Esterno.Name = "txtS_Parete_Esterno"
        Me.txtS_Parete_Esterno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtS_Parete_Esterno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtS_Parete_Esterno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtS_Parete_Esterno.ValoreMaxValidazione = 0R
        Me.txtS_Parete_Esterno.ValoreMinValidazione = 0R
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'PanelRicavaSuperficie
        '
        resources.ApplyResources(Me.PanelRicavaSuperficie, "PanelRicavaSuperficie")
        Me.PanelRicavaSuperficie.Controls.Add(Me.lblSuperficieTOT)
        Me.PanelRicavaSuperficie.Controls.Add(Me.chkS_Automatico)
        Me.PanelRicavaSuperficie.Name = "PanelRicavaSuperficie"
        '
        'lblSuperficieTOT
        '
        resources.ApplyResources(Me.lblSuperficieTOT, "lblSuperficieTOT")
        '
        '
        '
        Me.lblSuperficieTOT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSuperficieTOT.Name = "lblSuperficieTOT"
        '
        'chkS_Automatico
        '
        resources.ApplyResources(Me.chkS_Automatico, "chkS_Automatico")
        '
        '
        '
        Me.chkS_Automatico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkS_Automatico.Name = "chkS_Automatico"
        Me.chkS_Automatico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PanelGeometria_Zona
        '
        resources.ApplyResources(Me.PanelGeometria_Zona, "PanelGeometria_Zona")
        Me.PanelGeometria_Zona.BackColor = System.Drawing.Color.White
        Me.PanelGeometria_Zona.Controls.Add(Me.Label28)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label7)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label24)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label25)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label26)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label27)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label103)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtHMediaLorda_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtHMediaNetta_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label95)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label100)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtVNetto_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtSupLorda_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label93)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtVLordo_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me.txtSupUtile_Zona)
        Me.PanelGeometria_Zona.Controls.Add(Me._Label1_24)
        Me.PanelGeometria_Zona.Controls.Add(Me._Label1_8)
        Me.PanelGeometria_Zona.Name = "PanelGeometria_Zona"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.BackColor = System.Drawing.Color.White
        Me.Label103.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label103.Name = "Label103"
        '
        'txtHMediaLorda_Zona
        '
        Me.txtHMediaLorda_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtHMediaLorda_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHMediaLorda_Zona, "txtHMediaLorda_Zona")
        Me.txtHMediaLorda_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHMediaLorda_Zona.Name = "txtHMediaLorda_Zona"
        Me.txtHMediaLorda_Zona.TipVisibile = False
        Me.txtHMediaLorda_Zona.ToolTip = "Altezza media lorda della zona"
        Me.ToolTip1.SetToolTip(Me.txtHMediaLorda_Zona, resources.GetString("txtHMediaLorda_Zona.ToolTip"))
        '
        'txtHMediaNetta_Zona
        '
        Me.txtHMediaNetta_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtHMediaNetta_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHMediaNetta_Zona, "txtHMediaNetta_Zona")
        Me.txtHMediaNetta_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHMediaNetta_Zona.Name = "txtHMediaNetta_Zona"
        Me.txtHMediaNetta_Zona.TipVisibile = False
        Me.txtHMediaNetta_Zona.ToolTip = "Altezza media netta della zona"
        Me.ToolTip1.SetToolTip(Me.txtHMediaNetta_Zona, resources.GetString("txtHMediaNetta_Zona.ToolTip"))
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.BackColor = System.Drawing.Color.White
        Me.Label95.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label95.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label95.Name = "Label95"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.BackColor = System.Drawing.Color.White
        Me.Label100.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label100.Name = "Label100"
        '
        'txtVNetto_Zona
        '
        Me.txtVNetto_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtVNetto_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVNetto_Zona, "txtVNetto_Zona")
        Me.txtVNetto_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVNetto_Zona.Name = "txtVNetto_Zona"
        Me.txtVNetto_Zona.TipVisibile = False
        Me.txtVNetto_Zona.ToolTip = "Volume netto della zona"
        Me.ToolTip1.SetToolTip(Me.txtVNetto_Zona, resources.GetString("txtVNetto_Zona.ToolTip"))
        '
        'txtSupLorda_Zona
        '
        Me.txtSupLorda_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupLorda_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtSupLorda_Zona, "txtSupLorda_Zona")
        Me.txtSupLorda_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupLorda_Zona.Name = "txtSupLorda_Zona"
        Me.txtSupLorda_Zona.TipVisibile = False
        Me.txtSupLorda_Zona.ToolTip = "Superficie lorda in pianta della zona"
        Me.ToolTip1.SetToolTip(Me.txtSupLorda_Zona, resources.GetString("txtSupLorda_Zona.ToolTip"))
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.BackColor = System.Drawing.Color.White
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label93.Name = "Label93"
        '
        'txtVLordo_Zona
        '
        Me.txtVLordo_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtVLordo_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVLordo_Zona, "txtVLordo_Zona")
        Me.txtVLordo_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVLordo_Zona.Name = "txtVLordo_Zona"
        Me.txtVLordo_Zona.TipVisibile = False
        Me.txtVLordo_Zona.ToolTip = "Volume lordo della zona"
        Me.ToolTip1.SetToolTip(Me.txtVLordo_Zona, resources.GetString("txtVLordo_Zona.ToolTip"))
        '
        'txtSupUtile_Zona
        '
        Me.txtSupUtile_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupUtile_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtSupUtile_Zona, "txtSupUtile_Zona")
        Me.txtSupUtile_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupUtile_Zona.Name = "txtSupUtile_Zona"
        Me.txtSupUtile_Zona.TipVisibile = False
        Me.txtSupUtile_Zona.ToolTip = "Superficie netta in pianta della zona"
        Me.ToolTip1.SetToolTip(Me.txtSupUtile_Zona, resources.GetString("txtSupUtile_Zona.ToolTip"))
        '
        '_Label1_24
        '
        resources.ApplyResources(Me._Label1_24, "_Label1_24")
        Me._Label1_24.BackColor = System.Drawing.Color.White
        Me._Label1_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_24.Name = "_Label1_24"
        '
        '_Label1_8
        '
        resources.ApplyResources(Me._Label1_8, "_Label1_8")
        Me._Label1_8.BackColor = System.Drawing.Color.White
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_8.Name = "_Label1_8"
        '
        'PanelRicavaGeometria
        '
        resources.ApplyResources(Me.PanelRicavaGeometria, "PanelRicavaGeometria")
        Me.PanelRicavaGeometria.Controls.Add(Me.chkRicavaDimensioniGrafica)
        Me.PanelRicavaGeometria.Controls.Add(Me.tipRicavaDimensioniGrafica)
        Me.PanelRicavaGeometria.Name = "PanelRicavaGeometria"
        '
        'chkRicavaDimensioniGrafica
        '
        resources.ApplyResources(Me.chkRicavaDimensioniGrafica, "chkRicavaDimensioniGrafica")
        '
        '
        '
        Me.chkRicavaDimensioniGrafica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicavaDimensioniGrafica.Name = "chkRicavaDimensioniGrafica"
        Me.chkRicavaDimensioniGrafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'tipRicavaDimensioniGrafica
        '
        Me.tipRicavaDimensioniGrafica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipRicavaDimensioniGrafica, "tipRicavaDimensioniGrafica")
        Me.tipRicavaDimensioniGrafica.Name = "tipRicavaDimensioniGrafica"
        Me.tipRicavaDimensioniGrafica.TabStop = False
        '
        'ExpandablePanelAPE_AQE
        '
        resources.ApplyResources(Me.ExpandablePanelAPE_AQE, "ExpandablePanelAPE_AQE")
        '
        '
        '
        Me.ExpandablePanelAPE_AQE.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAPE_AQE.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelAPE_AQE.Controls.Add(Me.Panel2)
        '
        '
        '
        Me.ExpandablePanelAPE_AQE.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAPE_AQE.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAPE_AQE.Name = "ExpandablePanelAPE_AQE"
        '
        '
        '
        Me.ExpandablePanelAPE_AQE.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAPE_AQE.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAPE_AQE.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAPE_AQE.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAPE_AQE.Style.GradientAngle = 90
        Me.ExpandablePanelAPE_AQE.TitleHeight = 20
        '
        '
        '
        Me.ExpandablePanelAPE_AQE.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAPE_AQE.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAPE_AQE.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAPE_AQE.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAPE_AQE.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.tblAPE_AQE)
        Me.Panel2.Name = "Panel2"
        '
        'tblAPE_AQE
        '
        resources.ApplyResources(Me.tblAPE_AQE, "tblAPE_AQE")
        Me.tblAPE_AQE.Controls.Add(Me.lblCodiceEdScolastico, 0, 10)
        Me.tblAPE_AQE.Controls.Add(Me.Label54, 0, 0)
        Me.tblAPE_AQE.Controls.Add(Me.chkServizioEnergia, 0, 1)
        Me.tblAPE_AQE.Controls.Add(Me.lblComuneCatastale, 0, 2)
        Me.tblAPE_AQE.Controls.Add(Me.lblCopertura_APE_Legge90, 0, 6)
        Me.tblAPE_AQE.Controls.Add(Me.lblStruttura_APE_Legge90, 0, 8)
        Me.tblAPE_AQE.Controls.Add(Me.Panel5, 0, 13)
        Me.tblAPE_AQE.Controls.Add(Me.txtMotivazioneRilascio_ALTRO, 4, 0)
        Me.tblAPE_AQE.Controls.Add(Me.lblTipoEdificio, 0, 9)
        Me.tblAPE_AQE.Controls.Add(Me.lblCostruttiva_APE_Legge90, 0, 7)
        Me.tblAPE_AQE.Controls.Add(Me.lblTecnico, 0, 3)
        Me.tblAPE_AQE.Controls.Add(Me.lblDataRilascio, 0, 4)
        Me.tblAPE_AQE.Controls.Add(Me.PictureBoxMotivazioneRilascio, 2, 0)
        Me.tblAPE_AQE.Controls.Add(Me.cmbMotivazioneRilascio, 1, 0)
        Me.tblAPE_AQE.Controls.Add(Me.txtComuneCatastale, 1, 2)
        Me.tblAPE_AQE.Controls.Add(Me.LookupCertificatore, 1, 3)
        Me.tblAPE_AQE.Controls.Add(Me.DTRilascioCertificato, 1, 4)
        Me.tblAPE_AQE.Controls.Add(Me.cmbCopertura_APE_Legge90, 1, 6)
        Me.tblAPE_AQE.Controls.Add(Me.txtCopertura_ALTRO_APE_Legge90, 3, 6)
        Me.tblAPE_AQE.Controls.Add(Me.cmbTipoCertificatore, 5, 3)
        Me.tblAPE_AQE.Controls.Add(Me.cmbCostruttiva_APE_Legge90, 1, 7)
        Me.tblAPE_AQE.Controls.Add(Me.cmbStruttura_APE_Legge90, 1, 8)
        Me.tblAPE_AQE.Controls.Add(Me.txtCostruttiva_ALTRO_APE_Legge90, 3, 7)
        Me.tblAPE_AQE.Controls.Add(Me.txtStruttura_ALTRO_APE_Legge90, 3, 8)
        Me.tblAPE_AQE.Controls.Add(Me.cmbTipoEdificio, 1, 9)
        Me.tblAPE_AQE.Controls.Add(Me.PictureBoxCaratteristicheCostruttive, 1, 5)
        Me.tblAPE_AQE.Controls.Add(Me.lblCaratteristicheCostruttive_APE_Legge90, 0, 5)
        Me.tblAPE_AQE.Controls.Add(Me.PictureBoxServizioEnergia, 1, 1)
        Me.tblAPE_AQE.Controls.Add(Me.lblInQualitàDi, 3, 3)
        Me.tblAPE_AQE.Controls.Add(Me.txtCodiceEdScolastico, 1, 10)
        Me.tblAPE_AQE.Name = "tblAPE_AQE"
        '
        'lblCodiceEdScolastico
        '
        resources.ApplyResources(Me.lblCodiceEdScolastico, "lblCodiceEdScolastico")
        Me.lblCodiceEdScolastico.BackColor = System.Drawing.Color.White
        Me.lblCodiceEdScolastico.Name = "lblCodiceEdScolastico"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'chkServizioEnergia
        '
        '
        '
        '
        Me.chkServizioEnergia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkServizioEnergia, "chkServizioEnergia")
        Me.chkServizioEnergia.Name = "chkServizioEnergia"
        Me.chkServizioEnergia.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblComuneCatastale
        '
        resources.ApplyResources(Me.lblComuneCatastale, "lblComuneCatastale")
        Me.lblComuneCatastale.BackColor = System.Drawing.Color.White
        Me.lblComuneCatastale.Name = "lblComuneCatastale"
        '
        'lblCopertura_APE_Legge90
        '
        resources.ApplyResources(Me.lblCopertura_APE_Legge90, "lblCopertura_APE_Legge90")
        Me.lblCopertura_APE_Legge90.BackColor = System.Drawing.Color.White
        Me.lblCopertura_APE_Legge90.Name = "lblCopertura_APE_Legge90"
        '
        'lblStruttura_APE_Legge90
        '
        resources.ApplyResources(Me.lblStruttura_APE_Legge90, "lblStruttura_APE_Legge90")
        Me.lblStruttura_APE_Legge90.BackColor = System.Drawing.Color.White
        Me.lblStruttura_APE_Legge90.Name = "lblStruttura_APE_Legge90"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'txtMotivazioneRilascio_ALTRO
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtMotivazioneRilascio_ALTRO, 3)
        resources.ApplyResources(Me.txtMotivazioneRilascio_ALTRO, "txtMotivazioneRilascio_ALTRO")
        Me.txtMotivazioneRilascio_ALTRO.Name = "txtMotivazioneRilascio_ALTRO"
        '
        'lblTipoEdificio
        '
        resources.ApplyResources(Me.lblTipoEdificio, "lblTipoEdificio")
        Me.lblTipoEdificio.BackColor = System.Drawing.Color.White
        Me.lblTipoEdificio.Name = "lblTipoEdificio"
        '
        'lblCostruttiva_APE_Legge90
        '
        resources.ApplyResources(Me.lblCostruttiva_APE_Legge90, "lblCostruttiva_APE_Legge90")
        Me.lblCostruttiva_APE_Legge90.BackColor = System.Drawing.Color.White
        Me.lblCostruttiva_APE_Legge90.Name = "lblCostruttiva_APE_Legge90"
        '
        'lblTecnico
        '
        resources.ApplyResources(Me.lblTecnico, "lblTecnico")
        Me.lblTecnico.BackColor = System.Drawing.Color.White
        Me.lblTecnico.Name = "lblTecnico"
        '
        'lblDataRilascio
        '
        resources.ApplyResources(Me.lblDataRilascio, "lblDataRilascio")
        Me.lblDataRilascio.BackColor = System.Drawing.Color.White
        Me.lblDataRilascio.Name = "lblDataRilascio"
        '
        'PictureBoxMotivazioneRilascio
        '
        Me.PictureBoxMotivazioneRilascio.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxMotivazioneRilascio, "PictureBoxMotivazioneRilascio")
        Me.PictureBoxMotivazioneRilascio.Name = "PictureBoxMotivazioneRilascio"
        Me.PictureBoxMotivazioneRilascio.TabStop = False
        '
        'cmbMotivazioneRilascio
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbMotivazioneRilascio, 2)
        Me.cmbMotivazioneRilascio.DisplayMember = "Text"
        Me.cmbMotivazioneRilascio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMotivazioneRilascio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbMotivazioneRilascio, DevComponents.DotNetBar.eAmbientSettings.Colors)
        resources.ApplyResources(Me.cmbMotivazioneRilascio, "cmbMotivazioneRilascio")
        Me.cmbMotivazioneRilascio.ForeColor = System.Drawing.Color.Black
        Me.cmbMotivazioneRilascio.FormattingEnabled = True
        Me.cmbMotivazioneRilascio.Name = "cmbMotivazioneRilascio"
        Me.cmbMotivazioneRilascio.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtComuneCatastale
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtComuneCatastale, 2)
        resources.ApplyResources(Me.txtComuneCatastale, "txtComuneCatastale")
        Me.txtComuneCatastale.Name = "txtComuneCatastale"
        '
        'LookupCertificatore
        '
        resources.ApplyResources(Me.LookupCertificatore, "LookupCertificatore")
        Me.LookupCertificatore.BackColor = System.Drawing.Color.White
        Me.LookupCertificatore.CampoID = "IDAnagrafica"
        Me.LookupCertificatore.CampoRicerca = "Anagrafica"
        Me.tblAPE_AQE.SetColumnSpan(Me.LookupCertificatore, 2)
        Me.LookupCertificatore.ID = -1
        Me.LookupCertificatore.Name = "LookupCertificatore"
        Me.LookupCertificatore.SoggettoSuggerito = TERMOLOG.Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.NON_DEFINITO
        Me.LookupCertificatore.TextRicerca = Nothing
        '
        'DTRilascioCertificato
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.DTRilascioCertificato, 2)
        Me.DTRilascioCertificato.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTRilascioCertificato, "DTRilascioCertificato")
        Me.DTRilascioCertificato.Name = "DTRilascioCertificato"
        '
        'cmbCopertura_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbCopertura_APE_Legge90, 2)
        Me.cmbCopertura_APE_Legge90.DisplayMember = "Text"
        Me.cmbCopertura_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCopertura_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCopertura_APE_Legge90, "cmbCopertura_APE_Legge90")
        Me.cmbCopertura_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbCopertura_APE_Legge90.FormattingEnabled = True
        Me.cmbCopertura_APE_Legge90.Name = "cmbCopertura_APE_Legge90"
        Me.cmbCopertura_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtCopertura_ALTRO_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtCopertura_ALTRO_APE_Legge90, 4)
        resources.ApplyResources(Me.txtCopertura_ALTRO_APE_Legge90, "txtCopertura_ALTRO_APE_Legge90")
        Me.txtCopertura_ALTRO_APE_Legge90.Name = "txtCopertura_ALTRO_APE_Legge90"
        '
        'cmbTipoCertificatore
        '
        resources.ApplyResources(Me.cmbTipoCertificatore, "cmbTipoCertificatore")
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbTipoCertificatore, 2)
        Me.cmbTipoCertificatore.DisplayMember = "Text"
        Me.cmbTipoCertificatore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCertificatore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCertificatore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCertificatore.FormattingEnabled = True
        Me.cmbTipoCertificatore.Name = "cmbTipoCertificatore"
        Me.cmbTipoCertificatore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbCostruttiva_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbCostruttiva_APE_Legge90, 2)
        Me.cmbCostruttiva_APE_Legge90.DisplayMember = "Text"
        Me.cmbCostruttiva_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCostruttiva_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCostruttiva_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbCostruttiva_APE_Legge90.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCostruttiva_APE_Legge90, "cmbCostruttiva_APE_Legge90")
        Me.cmbCostruttiva_APE_Legge90.Name = "cmbCostruttiva_APE_Legge90"
        Me.cmbCostruttiva_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbStruttura_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbStruttura_APE_Legge90, 2)
        Me.cmbStruttura_APE_Legge90.DisplayMember = "Text"
        Me.cmbStruttura_APE_Legge90.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura_APE_Legge90.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura_APE_Legge90.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura_APE_Legge90.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStruttura_APE_Legge90, "cmbStruttura_APE_Legge90")
        Me.cmbStruttura_APE_Legge90.Name = "cmbStruttura_APE_Legge90"
        Me.cmbStruttura_APE_Legge90.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtCostruttiva_ALTRO_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtCostruttiva_ALTRO_APE_Legge90, 4)
        resources.ApplyResources(Me.txtCostruttiva_ALTRO_APE_Legge90, "txtCostruttiva_ALTRO_APE_Legge90")
        Me.txtCostruttiva_ALTRO_APE_Legge90.Name = "txtCostruttiva_ALTRO_APE_Legge90"
        '
        'txtStruttura_ALTRO_APE_Legge90
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtStruttura_ALTRO_APE_Legge90, 4)
        resources.ApplyResources(Me.txtStruttura_ALTRO_APE_Legge90, "txtStruttura_ALTRO_APE_Legge90")
        Me.txtStruttura_ALTRO_APE_Legge90.Name = "txtStruttura_ALTRO_APE_Legge90"
        '
        'cmbTipoEdificio
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.cmbTipoEdificio, 2)
        Me.cmbTipoEdificio.DisplayMember = "Text"
        Me.cmbTipoEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoEdificio.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoEdificio, "cmbTipoEdificio")
        Me.cmbTipoEdificio.Name = "cmbTipoEdificio"
        Me.cmbTipoEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxCaratteristicheCostruttive
        '
        Me.PictureBoxCaratteristicheCostruttive.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxCaratteristicheCostruttive, "PictureBoxCaratteristicheCostruttive")
        Me.PictureBoxCaratteristicheCostruttive.Name = "PictureBoxCaratteristicheCostruttive"
        Me.PictureBoxCaratteristicheCostruttive.TabStop = False
        '
        'lblCaratteristicheCostruttive_APE_Legge90
        '
        resources.ApplyResources(Me.lblCaratteristicheCostruttive_APE_Legge90, "lblCaratteristicheCostruttive_APE_Legge90")
        Me.lblCaratteristicheCostruttive_APE_Legge90.BackColor = System.Drawing.Color.White
        Me.lblCaratteristicheCostruttive_APE_Legge90.Name = "lblCaratteristicheCostruttive_APE_Legge90"
        '
        'PictureBoxServizioEnergia
        '
        Me.PictureBoxServizioEnergia.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxServizioEnergia, "PictureBoxServizioEnergia")
        Me.PictureBoxServizioEnergia.Name = "PictureBoxServizioEnergia"
        Me.PictureBoxServizioEnergia.TabStop = False
        '
        'lblInQualitàDi
        '
        resources.ApplyResources(Me.lblInQualitàDi, "lblInQualitàDi")
        Me.lblInQualitàDi.BackColor = System.Drawing.Color.White
        Me.tblAPE_AQE.SetColumnSpan(Me.lblInQualitàDi, 2)
        Me.lblInQualitàDi.Name = "lblInQualitàDi"
        '
        'txtCodiceEdScolastico
        '
        Me.tblAPE_AQE.SetColumnSpan(Me.txtCodiceEdScolastico, 2)
        resources.ApplyResources(Me.txtCodiceEdScolastico, "txtCodiceEdScolastico")
        Me.txtCodiceEdScolastico.Name = "txtCodiceEdScolastico"
        '
        'ExpandablePanelDIA
        '
        '
        '
        '
        Me.ExpandablePanelDIA.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDIA.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelDIA.Controls.Add(Me.tblDatiAggiuntivi)
        '
        '
        '
        Me.ExpandablePanelDIA.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDIA, "ExpandablePanelDIA")
        Me.ExpandablePanelDIA.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDIA.Name = "ExpandablePanelDIA"
        '
        '
        '
        Me.ExpandablePanelDIA.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDIA.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDIA.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDIA.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDIA.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelDIA.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDIA.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDIA.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDIA.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDIA.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDIA.TitleStyle.GradientAngle = 90
        '
        'tblDatiAggiuntivi
        '
        Me.tblDatiAggiuntivi.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tblDatiAggiuntivi, "tblDatiAggiuntivi")
        Me.tblDatiAggiuntivi.Controls.Add(Me.cmbTipoAutorizzazione, 2, 0)
        Me.tblDatiAggiuntivi.Controls.Add(Me.lblTipoAutorizzazione, 0, 0)
        Me.tblDatiAggiuntivi.Controls.Add(Me.Label9, 0, 3)
        Me.tblDatiAggiuntivi.Controls.Add(Me.Label11, 0, 1)
        Me.tblDatiAggiuntivi.Controls.Add(Me.Label20, 0, 2)
        Me.tblDatiAggiuntivi.Controls.Add(Me.DTDataDIA, 2, 1)
        Me.tblDatiAggiuntivi.Controls.Add(Me.DTConcEdil, 2, 2)
        Me.tblDatiAggiuntivi.Controls.Add(Me.DTVariante, 2, 3)
        Me.tblDatiAggiuntivi.Controls.Add(Me.Panel4, 0, 4)
        Me.tblDatiAggiuntivi.Controls.Add(Me.PictureBoxDIA, 5, 1)
        Me.tblDatiAggiuntivi.Controls.Add(Me.ButtonX2, 3, 1)
        Me.tblDatiAggiuntivi.Controls.Add(Me.ButtonX3, 3, 2)
        Me.tblDatiAggiuntivi.Controls.Add(Me.ButtonX4, 3, 3)
        Me.tblDatiAggiuntivi.Controls.Add(Me.txtNConcedil, 4, 2)
        Me.tblDatiAggiuntivi.Controls.Add(Me.txtNVariante, 4, 3)
        Me.tblDatiAggiuntivi.Controls.Add(Me.txtNDIA, 4, 1)
        Me.tblDatiAggiuntivi.Name = "tblDatiAggiuntivi"
        '
        'cmbTipoAutorizzazione
        '
        Me.tblDatiAggiuntivi.SetColumnSpan(Me.cmbTipoAutorizzazione, 5)
        Me.cmbTipoAutorizzazione.DisplayMember = "Text"
        Me.cmbTipoAutorizzazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAutorizzazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbTipoAutorizzazione, DevComponents.DotNetBar.eAmbientSettings.Colors)
        resources.ApplyResources(Me.cmbTipoAutorizzazione, "cmbTipoAutorizzazione")
        Me.cmbTipoAutorizzazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAutorizzazione.FormattingEnabled = True
        Me.cmbTipoAutorizzazione.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.cmbTipoAutorizzazione.Name = "cmbTipoAutorizzazione"
        Me.cmbTipoAutorizzazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'lblTipoAutorizzazione
        '
        resources.ApplyResources(Me.lblTipoAutorizzazione, "lblTipoAutorizzazione")
        Me.lblTipoAutorizzazione.Name = "lblTipoAutorizzazione"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.tblDatiAggiuntivi.SetColumnSpan(Me.Label9, 2)
        Me.Label9.Name = "Label9"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.tblDatiAggiuntivi.SetColumnSpan(Me.Label20, 2)
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'DTDataDIA
        '
        Me.DTDataDIA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTDataDIA, "DTDataDIA")
        Me.DTDataDIA.Name = "DTDataDIA"
        '
        'DTConcEdil
        '
        Me.DTConcEdil.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTConcEdil, "DTConcEdil")
        Me.DTConcEdil.Name = "DTConcEdil"
        '
        'DTVariante
        '
        Me.DTVariante.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTVariante, "DTVariante")
        Me.DTVariante.Name = "DTVariante"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'PictureBoxDIA
        '
        Me.PictureBoxDIA.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxDIA, "PictureBoxDIA")
        Me.PictureBoxDIA.Name = "PictureBoxDIA"
        Me.PictureBoxDIA.TabStop = False
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX2.FocusCuesEnabled = False
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX3.FocusCuesEnabled = False
        resources.ApplyResources(Me.ButtonX3, "ButtonX3")
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.ButtonX3, resources.GetString("ButtonX3.ToolTip"))
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX4.FocusCuesEnabled = False
        resources.ApplyResources(Me.ButtonX4, "ButtonX4")
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.ButtonX4, resources.GetString("ButtonX4.ToolTip"))
        '
        'txtNConcedil
        '
        Me.txtNConcedil.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNConcedil.Border.Class = "TextBoxBorder"
        Me.txtNConcedil.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNConcedil.DisabledBackColor = System.Drawing.Color.White
        Me.txtNConcedil.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNConcedil, "txtNConcedil")
        Me.txtNConcedil.Name = "txtNConcedil"
        Me.txtNConcedil.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNConcedil, resources.GetString("txtNConcedil.ToolTip"))
        Me.txtNConcedil.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNConcedil.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtNVariante
        '
        Me.txtNVariante.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNVariante.Border.Class = "TextBoxBorder"
        Me.txtNVariante.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNVariante.DisabledBackColor = System.Drawing.Color.White
        Me.txtNVariante.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNVariante, "txtNVariante")
        Me.txtNVariante.Name = "txtNVariante"
        Me.txtNVariante.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNVariante, resources.GetString("txtNVariante.ToolTip"))
        Me.txtNVariante.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNVariante.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtNDIA
        '
        Me.txtNDIA.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNDIA.Border.Class = "TextBoxBorder"
        Me.txtNDIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNDIA.DisabledBackColor = System.Drawing.Color.White
        Me.txtNDIA.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNDIA, "txtNDIA")
        Me.txtNDIA.Name = "txtNDIA"
        Me.txtNDIA.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNDIA, resources.GetString("txtNDIA.ToolTip"))
        Me.txtNDIA.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNDIA.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'ExpandablePanelAnteOperam
        '
        resources.ApplyResources(Me.ExpandablePanelAnteOperam, "ExpandablePanelAnteOperam")
        '
        '
        '
        Me.ExpandablePanelAnteOperam.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAnteOperam.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        '
        '
        Me.ExpandablePanelAnteOperam.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAnteOperam.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAnteOperam.Name = "ExpandablePanelAnteOperam"
        '
        '
        '
        Me.ExpandablePanelAnteOperam.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnteOperam.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnteOperam.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAnteOperam.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAnteOperam.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelAnteOperam.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnteOperam.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnteOperam.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAnteOperam.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAnteOperam.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAnteOperam.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelInterventi
        '
        resources.ApplyResources(Me.ExpandablePanelInterventi, "ExpandablePanelInterventi")
        '
        '
        '
        Me.ExpandablePanelInterventi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelInterventi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        '
        '
        Me.ExpandablePanelInterventi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelInterventi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelInterventi.Name = "ExpandablePanelInterventi"
        '
        '
        '
        Me.ExpandablePanelInterventi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInterventi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInterventi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelInterventi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelInterventi.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanelInterventi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInterventi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInterventi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelInterventi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelInterventi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelInterventi.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelInterevnto
        '
        Me.ExpandablePanelInterevnto.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelInterevnto, "ExpandablePanelInterevnto")
        '
        '
        '
        Me.ExpandablePanelInterevnto.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelInterevnto.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelInterevnto.Controls.Add(Me.tblIntervento)
        '
        '
        '
        Me.ExpandablePanelInterevnto.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelInterevnto.HideControlsWhenCollapsed = True
        Me.ExpandablePanelInterevnto.Name = "ExpandablePanelInterevnto"
        '
        '
        '
        Me.ExpandablePanelInterevnto.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInterevnto.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInterevnto.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelInterevnto.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelInterevnto.Style.GradientAngle = 90
        Me.ExpandablePanelInterevnto.TitleHeight = 20
        '
        '
        '
        Me.ExpandablePanelInterevnto.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInterevnto.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInterevnto.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelInterevnto.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelInterevnto.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelInterevnto.TitleStyle.GradientAngle = 90
        '
        'tblIntervento
        '
        resources.ApplyResources(Me.tblIntervento, "tblIntervento")
        Me.tblIntervento.BackColor = System.Drawing.Color.White
        Me.tblIntervento.Controls.Add(Me.tblCheckSuperbonus, 1, 4)
        Me.tblIntervento.Controls.Add(Me.lblMite, 0, 12)
        Me.tblIntervento.Controls.Add(Me.cmbTipoSuperBonus, 1, 2)
        Me.tblIntervento.Controls.Add(Me.lblIntervento, 0, 5)
        Me.tblIntervento.Controls.Add(Me._Label1_2, 0, 9)
        Me.tblIntervento.Controls.Add(Me.cmbClassificazione, 1, 9)
        Me.tblIntervento.Controls.Add(Me.cmbIntervento, 1, 5)
        Me.tblIntervento.Controls.Add(Me.Label3, 0, 0)
        Me.tblIntervento.Controls.Add(Me.lblNormativa, 1, 0)
        Me.tblIntervento.Controls.Add(Me.lblSuperBonus, 0, 2)
        Me.tblIntervento.Controls.Add(Me.TableLayoutPanelPratica, 1, 1)
        Me.tblIntervento.Controls.Add(Me.lblNrUI, 0, 11)
        Me.tblIntervento.Controls.Add(Me.Panel3, 0, 13)
        Me.tblIntervento.Controls.Add(Me.Label14, 0, 1)
        Me.tblIntervento.Controls.Add(Me.tblCheckIntervento, 1, 6)
        Me.tblIntervento.Controls.Add(Me.lblTrasmittanzaPiemonte, 0, 7)
        Me.tblIntervento.Controls.Add(Me.PanelMite, 1, 12)
        Me.tblIntervento.Controls.Add(Me.PanelPiemonte, 1, 7)
        Me.tblIntervento.Controls.Add(Me.PanelBonusFiscali, 1, 11)
        Me.tblIntervento.Controls.Add(Me.lblVerbale, 0, 3)
        Me.tblIntervento.Controls.Add(Me.PanelVerbale, 1, 3)
        Me.tblIntervento.Name = "tblIntervento"
        '
        'tblCheckSuperbonus
        '
        resources.ApplyResources(Me.tblCheckSuperbonus, "tblCheckSuperbonus")
        Me.tblIntervento.SetColumnSpan(Me.tblCheckSuperbonus, 2)
        Me.tblCheckSuperbonus.Controls.Add(Me.ChkSal, 2, 0)
        Me.tblCheckSuperbonus.Controls.Add(Me.PictureBoxReddito, 1, 0)
        Me.tblCheckSuperbonus.Controls.Add(Me.ChkReddito, 0, 0)
        Me.tblCheckSuperbonus.Controls.Add(Me.PictureBoxSal, 3, 0)
        Me.tblCheckSuperbonus.Name = "tblCheckSuperbonus"
        '
        'ChkSal
        '
        resources.ApplyResources(Me.ChkSal, "ChkSal")
        '
        '
        '
        Me.ChkSal.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkSal.Name = "ChkSal"
        Me.ChkSal.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxReddito
        '
        resources.ApplyResources(Me.PictureBoxReddito, "PictureBoxReddito")
        Me.PictureBoxReddito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxReddito.Name = "PictureBoxReddito"
        Me.PictureBoxReddito.TabStop = False
        '
        'ChkReddito
        '
        resources.ApplyResources(Me.ChkReddito, "ChkReddito")
        '
        '
        '
        Me.ChkReddito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkReddito.Name = "ChkReddito"
        Me.ChkReddito.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxSal
        '
        resources.ApplyResources(Me.PictureBoxSal, "PictureBoxSal")
        Me.PictureBoxSal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxSal.Name = "PictureBoxSal"
        Me.PictureBoxSal.TabStop = False
        '
        'lblMite
        '
        resources.ApplyResources(Me.lblMite, "lblMite")
        Me.lblMite.Name = "lblMite"
        '
        'cmbTipoSuperBonus
        '
        Me.cmbTipoSuperBonus.BackColor = System.Drawing.Color.White
        Me.tblIntervento.SetColumnSpan(Me.cmbTipoSuperBonus, 2)
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbTipoSuperBonus, DevComponents.DotNetBar.eAmbientSettings.Colors)
        resources.ApplyResources(Me.cmbTipoSuperBonus, "cmbTipoSuperBonus")
        Me.cmbTipoSuperBonus.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSuperBonus.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbTipoSuperBonus.Name = "cmbTipoSuperBonus"
        Me.cmbTipoSuperBonus.TipDistanza = 5
        Me.cmbTipoSuperBonus.TipVisibile = False
        '
        'lblIntervento
        '
        resources.ApplyResources(Me.lblIntervento, "lblIntervento")
        Me.lblIntervento.Name = "lblIntervento"
        '
        '_Label1_2
        '
        resources.ApplyResources(Me._Label1_2, "_Label1_2")
        Me._Label1_2.BackColor = System.Drawing.Color.White
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Name = "_Label1_2"
        '
        'cmbClassificazione
        '
        Me.cmbClassificazione.BackColor = System.Drawing.Color.White
        Me.tblIntervento.SetColumnSpan(Me.cmbClassificazione, 2)
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbClassificazione, DevComponents.DotNetBar.eAmbientSettings.Colors)
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbClassificazione.Name = "cmbClassificazione"
        Me.cmbClassificazione.TipDistanza = 5
        Me.cmbClassificazione.TipVisibile = False
        '
        'cmbIntervento
        '
        Me.cmbIntervento.BackColor = System.Drawing.Color.White
        Me.tblIntervento.SetColumnSpan(Me.cmbIntervento, 2)
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbIntervento, DevComponents.DotNetBar.eAmbientSettings.Colors)
        resources.ApplyResources(Me.cmbIntervento, "cmbIntervento")
        Me.cmbIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbIntervento.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbIntervento.Name = "cmbIntervento"
        Me.cmbIntervento.TipDistanza = 5
        Me.cmbIntervento.TipVisibile = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblNormativa
        '
        resources.ApplyResources(Me.lblNormativa, "lblNormativa")
        '
        '
        '
        Me.lblNormativa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNormativa.Name = "lblNormativa"
        '
        'lblSuperBonus
        '
        resources.ApplyResources(Me.lblSuperBonus, "lblSuperBonus")
        Me.lblSuperBonus.Name = "lblSuperBonus"
        '
        'TableLayoutPanelPratica
        '
        resources.ApplyResources(Me.TableLayoutPanelPratica, "TableLayoutPanelPratica")
        Me.tblIntervento.SetColumnSpan(Me.TableLayoutPanelPratica, 2)
        Me.TableLayoutPanelPratica.Controls.Add(Me.chkAPE, 0, 0)
        Me.TableLayoutPanelPratica.Controls.Add(Me.chkLegge10, 1, 0)
        Me.TableLayoutPanelPratica.Controls.Add(Me.chkSuperBonus, 2, 0)
        Me.TableLayoutPanelPratica.Controls.Add(Me.chkMillesimi, 4, 0)
        Me.TableLayoutPanelPratica.Controls.Add(Me.chkDiagnosi, 3, 0)
        Me.TableLayoutPanelPratica.Name = "TableLayoutPanelPratica"
        '
        'chkAPE
        '
        resources.ApplyResources(Me.chkAPE, "chkAPE")
        '
        '
        '
        Me.chkAPE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAPE.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAPE.Checked = True
        Me.chkAPE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAPE.CheckValue = "Y"
        Me.chkAPE.FocusCuesEnabled = False
        Me.chkAPE.Name = "chkAPE"
        Me.chkAPE.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkAPE, resources.GetString("chkAPE.ToolTip"))
        '
        'chkLegge10
        '
        resources.ApplyResources(Me.chkLegge10, "chkLegge10")
        '
        '
        '
        Me.chkLegge10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLegge10.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkLegge10.FocusCuesEnabled = False
        Me.chkLegge10.Name = "chkLegge10"
        Me.chkLegge10.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkLegge10, resources.GetString("chkLegge10.ToolTip"))
        '
        'chkSuperBonus
        '
        resources.ApplyResources(Me.chkSuperBonus, "chkSuperBonus")
        '
        '
        '
        Me.chkSuperBonus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSuperBonus.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkSuperBonus.FocusCuesEnabled = False
        Me.chkSuperBonus.Name = "chkSuperBonus"
        Me.chkSuperBonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkSuperBonus, resources.GetString("chkSuperBonus.ToolTip"))
        '
        'chkMillesimi
        '
        resources.ApplyResources(Me.chkMillesimi, "chkMillesimi")
        '
        '
        '
        Me.chkMillesimi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMillesimi.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkMillesimi.FocusCuesEnabled = False
        Me.chkMillesimi.Name = "chkMillesimi"
        Me.chkMillesimi.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkMillesimi, resources.GetString("chkMillesimi.ToolTip"))
        '
        'chkDiagnosi
        '
        resources.ApplyResources(Me.chkDiagnosi, "chkDiagnosi")
        '
        '
        '
        Me.chkDiagnosi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDiagnosi.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkDiagnosi.FocusCuesEnabled = False
        Me.chkDiagnosi.Name = "chkDiagnosi"
        Me.chkDiagnosi.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkDiagnosi, resources.GetString("chkDiagnosi.ToolTip"))
        '
        'lblNrUI
        '
        resources.ApplyResources(Me.lblNrUI, "lblNrUI")
        Me.lblNrUI.Name = "lblNrUI"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'tblCheckIntervento
        '
        resources.ApplyResources(Me.tblCheckIntervento, "tblCheckIntervento")
        Me.tblIntervento.SetColumnSpan(Me.tblCheckIntervento, 2)
        Me.tblCheckIntervento.Controls.Add(Me.ChkSoloGeneratore, 4, 0)
        Me.tblCheckIntervento.Controls.Add(Me.ChkCoinvolgeImpianto, 2, 0)
        Me.tblCheckIntervento.Controls.Add(Me.PictureBoxristrRilevante, 1, 0)
        Me.tblCheckIntervento.Controls.Add(Me.ChkristrRilevante, 0, 0)
        Me.tblCheckIntervento.Controls.Add(Me.PictureBoxCoinvolgeImpianto, 3, 0)
        Me.tblCheckIntervento.Name = "tblCheckIntervento"
        '
        'ChkSoloGeneratore
        '
        resources.ApplyResources(Me.ChkSoloGeneratore, "ChkSoloGeneratore")
        '
        '
        '
        Me.ChkSoloGeneratore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkSoloGeneratore.Name = "ChkSoloGeneratore"
        Me.ChkSoloGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'ChkCoinvolgeImpianto
        '
        resources.ApplyResources(Me.ChkCoinvolgeImpianto, "ChkCoinvolgeImpianto")
        '
        '
        '
        Me.ChkCoinvolgeImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkCoinvolgeImpianto.Name = "ChkCoinvolgeImpianto"
        Me.ChkCoinvolgeImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxristrRilevante
        '
        resources.ApplyResources(Me.PictureBoxristrRilevante, "PictureBoxristrRilevante")
        Me.PictureBoxristrRilevante.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxristrRilevante.Name = "PictureBoxristrRilevante"
        Me.PictureBoxristrRilevante.TabStop = False
        '
        'ChkristrRilevante
        '
        resources.ApplyResources(Me.ChkristrRilevante, "ChkristrRilevante")
        '
        '
        '
        Me.ChkristrRilevante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkristrRilevante.Checked = True
        Me.ChkristrRilevante.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkristrRilevante.CheckValue = "Y"
        Me.ChkristrRilevante.Name = "ChkristrRilevante"
        Me.ChkristrRilevante.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxCoinvolgeImpianto
        '
        resources.ApplyResources(Me.PictureBoxCoinvolgeImpianto, "PictureBoxCoinvolgeImpianto")
        Me.PictureBoxCoinvolgeImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCoinvolgeImpianto.Name = "PictureBoxCoinvolgeImpianto"
        Me.PictureBoxCoinvolgeImpianto.TabStop = False
        '
        'lblTrasmittanzaPiemonte
        '
        resources.ApplyResources(Me.lblTrasmittanzaPiemonte, "lblTrasmittanzaPiemonte")
        Me.lblTrasmittanzaPiemonte.Name = "lblTrasmittanzaPiemonte"
        '
        'PanelMite
        '
        resources.ApplyResources(Me.PanelMite, "PanelMite")
        Me.tblIntervento.SetColumnSpan(Me.PanelMite, 2)
        Me.PanelMite.Controls.Add(Me.ChkMite)
        Me.PanelMite.Name = "PanelMite"
        '
        'ChkMite
        '
        resources.ApplyResources(Me.ChkMite, "ChkMite")
        '
        '
        '
        Me.ChkMite.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkMite.Name = "ChkMite"
        Me.ChkMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.ChkMite, resources.GetString("ChkMite.ToolTip"))
        '
        'PanelPiemonte
        '
        resources.ApplyResources(Me.PanelPiemonte, "PanelPiemonte")
        Me.tblIntervento.SetColumnSpan(Me.PanelPiemonte, 2)
        Me.PanelPiemonte.Controls.Add(Me.cmbTrasmittanzaPiemonte)
        Me.PanelPiemonte.Controls.Add(Me.chkmanutenzionePiemonte)
        Me.PanelPiemonte.Name = "PanelPiemonte"
        '
        'cmbTrasmittanzaPiemonte
        '
        Me.cmbTrasmittanzaPiemonte.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTrasmittanzaPiemonte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTrasmittanzaPiemonte, "cmbTrasmittanzaPiemonte")
        Me.cmbTrasmittanzaPiemonte.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasmittanzaPiemonte.FormattingEnabled = True
        Me.cmbTrasmittanzaPiemonte.Name = "cmbTrasmittanzaPiemonte"
        Me.cmbTrasmittanzaPiemonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkmanutenzionePiemonte
        '
        resources.ApplyResources(Me.chkmanutenzionePiemonte, "chkmanutenzionePiemonte")
        '
        '
        '
        Me.chkmanutenzionePiemonte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkmanutenzionePiemonte.Name = "chkmanutenzionePiemonte"
        Me.chkmanutenzionePiemonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PanelBonusFiscali
        '
        resources.ApplyResources(Me.PanelBonusFiscali, "PanelBonusFiscali")
        Me.tblIntervento.SetColumnSpan(Me.PanelBonusFiscali, 2)
        Me.PanelBonusFiscali.Controls.Add(Me.PictureBoxInterventoTuttiSerramenti, 5, 0)
        Me.PanelBonusFiscali.Controls.Add(Me.ChkEdificioStrumentale, 2, 0)
        Me.PanelBonusFiscali.Controls.Add(Me.PictureBoxStrumentale, 3, 0)
        Me.PanelBonusFiscali.Controls.Add(Me.ChkInterventoTuttiSerramenti, 4, 0)
        Me.PanelBonusFiscali.Controls.Add(Me.txtNrUI, 0, 0)
        Me.PanelBonusFiscali.Controls.Add(Me.ChkIRPEF, 1, 0)
        Me.PanelBonusFiscali.Name = "PanelBonusFiscali"
        '
        'PictureBoxInterventoTuttiSerramenti
        '
        resources.ApplyResources(Me.PictureBoxInterventoTuttiSerramenti, "PictureBoxInterventoTuttiSerramenti")
        Me.PictureBoxInterventoTuttiSerramenti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInterventoTuttiSerramenti.Name = "PictureBoxInterventoTuttiSerramenti"
        Me.PictureBoxInterventoTuttiSerramenti.TabStop = False
        '
        'ChkEdificioStrumentale
        '
        resources.ApplyResources(Me.ChkEdificioStrumentale, "ChkEdificioStrumentale")
        '
        '
        '
        Me.ChkEdificioStrumentale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioStrumentale.FocusCuesEnabled = False
        Me.ChkEdificioStrumentale.Name = "ChkEdificioStrumentale"
        Me.ChkEdificioStrumentale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxStrumentale
        '
        resources.ApplyResources(Me.PictureBoxStrumentale, "PictureBoxStrumentale")
        Me.PictureBoxStrumentale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxStrumentale.Name = "PictureBoxStrumentale"
        Me.PictureBoxStrumentale.TabStop = False
        '
        'ChkInterventoTuttiSerramenti
        '
        resources.ApplyResources(Me.ChkInterventoTuttiSerramenti, "ChkInterventoTuttiSerramenti")
        '
        '
        '
        Me.ChkInterventoTuttiSerramenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkInterventoTuttiSerramenti.FocusCuesEnabled = False
        Me.ChkInterventoTuttiSerramenti.Name = "ChkInterventoTuttiSerramenti"
        Me.ChkInterventoTuttiSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtNrUI
        '
        Me.txtNrUI.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNrUI, "txtNrUI")
        Me.txtNrUI.Name = "txtNrUI"
        Me.txtNrUI.TipDistanza = 5
        Me.txtNrUI.TipVisibile = False
        '
        'ChkIRPEF
        '
        resources.ApplyResources(Me.ChkIRPEF, "ChkIRPEF")
        '
        '
        '
        Me.ChkIRPEF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkIRPEF.FocusCuesEnabled = False
        Me.ChkIRPEF.Name = "ChkIRPEF"
        Me.ChkIRPEF.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.ChkIRPEF, resources.GetString("ChkIRPEF.ToolTip"))
        '
        'lblVerbale
        '
        resources.ApplyResources(Me.lblVerbale, "lblVerbale")
        Me.lblVerbale.Name = "lblVerbale"
        '
        'PanelVerbale
        '
        resources.ApplyResources(Me.PanelVerbale, "PanelVerbale")
        Me.tblIntervento.SetColumnSpan(Me.PanelVerbale, 2)
        Me.PanelVerbale.Controls.Add(Me.PictureBoxVerbale)
        Me.PanelVerbale.Controls.Add(Me.DTDataVerbale)
        Me.PanelVerbale.Name = "PanelVerbale"
        '
        'PictureBoxVerbale
        '
        resources.ApplyResources(Me.PictureBoxVerbale, "PictureBoxVerbale")
        Me.PictureBoxVerbale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxVerbale.Name = "PictureBoxVerbale"
        Me.PictureBoxVerbale.TabStop = False
        '
        'DTDataVerbale
        '
        Me.DTDataVerbale.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTDataVerbale, "DTDataVerbale")
        Me.DTDataVerbale.Name = "DTDataVerbale"
        '
        'ExpandablePanelIndirizzo
        '
        resources.ApplyResources(Me.ExpandablePanelIndirizzo, "ExpandablePanelIndirizzo")
        '
        '
        '
        Me.ExpandablePanelIndirizzo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelIndirizzo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.tblComune)
        '
        '
        '
        Me.ExpandablePanelIndirizzo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIndirizzo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIndirizzo.Name = "ExpandablePanelIndirizzo"
        '
        '
        '
        Me.ExpandablePanelIndirizzo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIndirizzo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIndirizzo.Style.GradientAngle = 90
        Me.ExpandablePanelIndirizzo.TitleHeight = 20
        '
        '
        '
        Me.ExpandablePanelIndirizzo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIndirizzo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIndirizzo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIndirizzo.TitleStyle.GradientAngle = 90
        '
        'tblComune
        '
        resources.ApplyResources(Me.tblComune, "tblComune")
        Me.tblComune.BackColor = System.Drawing.Color.White
        Me.tblComune.Controls.Add(Me.txtCAP, 2, 0)
        Me.tblComune.Controls.Add(Me.txtImmobile, 1, 1)
        Me.tblComune.Controls.Add(Me.lblImmobile, 0, 1)
        Me.tblComune.Controls.Add(Me.Label23, 0, 0)
        Me.tblComune.Controls.Add(Me.Label38, 0, 2)
        Me.tblComune.Controls.Add(Me.txtComune, 1, 0)
        Me.tblComune.Controls.Add(Me.txtProvincia, 4, 0)
        Me.tblComune.Controls.Add(Me.txtNCivico, 4, 2)
        Me.tblComune.Controls.Add(Me.lblCoordinateGIS, 0, 3)
        Me.tblComune.Controls.Add(Me.TableLayoutPanelCoordinateGIS, 1, 3)
        Me.tblComune.Controls.Add(Me.txtIndirizzo, 1, 2)
        Me.tblComune.Controls.Add(Me.Label18, 3, 2)
        Me.tblComune.Controls.Add(Me.Panel1, 0, 6)
        Me.tblComune.Name = "tblComune"
        '
        'txtCAP
        '
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.BackColor = System.Drawing.Color.White
        Me.tblComune.SetColumnSpan(Me.txtCAP, 2)
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.NumeroDecimali = 0
        Me.txtCAP.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCAP.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtCAP.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.ToolTip1.SetToolTip(Me.txtCAP, resources.GetString("txtCAP.ToolTip"))
        Me.txtCAP.ValoreMaxValidazione = 0R
        Me.txtCAP.ValoreMinValidazione = 0R
        '
        'txtImmobile
        '
        Me.txtImmobile.BackColor = System.Drawing.Color.White
        Me.tblComune.SetColumnSpan(Me.txtImmobile, 5)
        resources.ApplyResources(Me.txtImmobile, "txtImmobile")
        Me.txtImmobile.Name = "txtImmobile"
        Me.txtImmobile.TipDistanza = 5
        Me.txtImmobile.TipVisibile = False
        '
        'lblImmobile
        '
        resources.ApplyResources(Me.lblImmobile, "lblImmobile")
        Me.lblImmobile.Name = "lblImmobile"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txtComune
        '
        Me.txtComune.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        Me.txtComune.TipDistanza = 5
        '
        'txtProvincia
        '
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.BackColor = System.Drawing.Color.White
        Me.txtProvincia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtProvincia, resources.GetString("txtProvincia.ToolTip"))
        '
        'txtNCivico
        '
        Me.txtNCivico.BackColor = System.Drawing.Color.White
        Me.tblComune.SetColumnSpan(Me.txtNCivico, 2)
        resources.ApplyResources(Me.txtNCivico, "txtNCivico")
        Me.txtNCivico.Name = "txtNCivico"
        Me.txtNCivico.TipDistanza = 5
        Me.txtNCivico.TipVisibile = False
        '
        'lblCoordinateGIS
        '
        resources.ApplyResources(Me.lblCoordinateGIS, "lblCoordinateGIS")
        Me.lblCoordinateGIS.Name = "lblCoordinateGIS"
        '
        'TableLayoutPanelCoordinateGIS
        '
        resources.ApplyResources(Me.TableLayoutPanelCoordinateGIS, "TableLayoutPanelCoordinateGIS")
        Me.TableLayoutPanelCoordinateGIS.Controls.Add(Me.txtCoordinateGISLon, 1, 0)
        Me.TableLayoutPanelCoordinateGIS.Controls.Add(Me.txtCoordinateGISLat, 0, 0)
        Me.TableLayoutPanelCoordinateGIS.Controls.Add(Me.btnCoordinateGIS, 2, 0)
        Me.TableLayoutPanelCoordinateGIS.Controls.Add(Me.Label16, 5, 0)
        Me.TableLayoutPanelCoordinateGIS.Name = "TableLayoutPanelCoordinateGIS"
        '
        'txtCoordinateGISLon
        '
        Me.txtCoordinateGISLon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCoordinateGISLon, "txtCoordinateGISLon")
        Me.txtCoordinateGISLon.Name = "txtCoordinateGISLon"
        Me.txtCoordinateGISLon.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCoordinateGISLon.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtCoordinateGISLon.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCoordinateGISLon.ValoreMaxValidazione = 0R
        Me.txtCoordinateGISLon.ValoreMinValidazione = 0R
        '
        'txtCoordinateGISLat
        '
        Me.txtCoordinateGISLat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCoordinateGISLat, "txtCoordinateGISLat")
        Me.txtCoordinateGISLat.Name = "txtCoordinateGISLat"
        Me.txtCoordinateGISLat.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCoordinateGISLat.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtCoordinateGISLat.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCoordinateGISLat.ValoreMaxValidazione = 0R
        Me.txtCoordinateGISLat.ValoreMinValidazione = 0R
        '
        'btnCoordinateGIS
        '
        Me.btnCoordinateGIS.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCoordinateGIS.AutoExpandOnClick = True
        Me.btnCoordinateGIS.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCoordinateGIS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCoordinateGIS.FocusCuesEnabled = False
        Me.btnCoordinateGIS.Image = My.Resources.Resources.punti
        resources.ApplyResources(Me.btnCoordinateGIS, "btnCoordinateGIS")
        Me.btnCoordinateGIS.Name = "btnCoordinateGIS"
        Me.btnCoordinateGIS.ShowSubItems = False
        Me.btnCoordinateGIS.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnCoordinateGIS.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnMapsIndirizzo, Me.btnMapsCoordinate, Me.btnMapsImmagine, Me.ButtonItem5, Me.ButtonItem6, Me.btnCoordinateArchivio})
        '
        'btnMapsIndirizzo
        '
        Me.btnMapsIndirizzo.GlobalItem = False
        Me.btnMapsIndirizzo.Name = "btnMapsIndirizzo"
        resources.ApplyResources(Me.btnMapsIndirizzo, "btnMapsIndirizzo")
        '
        'btnMapsCoordinate
        '
        Me.btnMapsCoordinate.GlobalItem = False
        Me.btnMapsCoordinate.Name = "btnMapsCoordinate"
        resources.ApplyResources(Me.btnMapsCoordinate, "btnMapsCoordinate")
        '
        'btnMapsImmagine
        '
        Me.btnMapsImmagine.GlobalItem = False
        Me.btnMapsImmagine.Name = "btnMapsImmagine"
        resources.ApplyResources(Me.btnMapsImmagine, "btnMapsImmagine")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.BeginGroup = True
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'btnCoordinateArchivio
        '
        Me.btnCoordinateArchivio.BeginGroup = True
        Me.btnCoordinateArchivio.GlobalItem = False
        Me.btnCoordinateArchivio.Name = "btnCoordinateArchivio"
        resources.ApplyResources(Me.btnCoordinateArchivio, "btnCoordinateArchivio")
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        Me.tblComune.SetColumnSpan(Me.txtIndirizzo, 2)
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.TipDistanza = 5
        Me.txtIndirizzo.TipVisibile = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PanelCuscino
        '
        Me.PanelCuscino.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.PanelCuscino, "PanelCuscino")
        Me.PanelCuscino.Name = "PanelCuscino"
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.White
        Me.PanelLeft.Controls.Add(Me.PanelAllega)
        Me.PanelLeft.Controls.Add(Me.PanelNorma)
        Me.PanelLeft.Controls.Add(Me.PanelCheckEdificio)
        Me.PanelLeft.Controls.Add(Me.PanelDescrizione)
        Me.PanelLeft.Controls.Add(Me.PanelTAB)
        Me.PanelLeft.Controls.Add(Me.PanelCopertina)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'PanelAllega
        '
        resources.ApplyResources(Me.PanelAllega, "PanelAllega")
        Me.PanelAllega.Name = "PanelAllega"
        '
        'PanelNorma
        '
        resources.ApplyResources(Me.PanelNorma, "PanelNorma")
        Me.PanelNorma.Controls.Add(Me.PanelVecchieNorme)
        Me.PanelNorma.Controls.Add(Me.PanelNorme2013_2012)
        Me.PanelNorma.Name = "PanelNorma"
        '
        'PanelVecchieNorme
        '
        resources.ApplyResources(Me.PanelVecchieNorme, "PanelVecchieNorme")
        Me.PanelVecchieNorme.BackColor = System.Drawing.Color.White
        Me.PanelVecchieNorme.Controls.Add(Me.TableLayoutPanelNorma)
        Me.PanelVecchieNorme.Name = "PanelVecchieNorme"
        '
        'TableLayoutPanelNorma
        '
        resources.ApplyResources(Me.TableLayoutPanelNorma, "TableLayoutPanelNorma")
        Me.TableLayoutPanelNorma.Controls.Add(Me.cmbDecreto, 0, 0)
        Me.TableLayoutPanelNorma.Controls.Add(Me.cmbLimiti, 0, 1)
        Me.TableLayoutPanelNorma.Name = "TableLayoutPanelNorma"
        '
        'cmbDecreto
        '
        Me.cmbDecreto.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbDecreto, "cmbDecreto")
        Me.cmbDecreto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDecreto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecreto.ForeColor = System.Drawing.Color.Black
        Me.cmbDecreto.FormattingEnabled = True
        Me.cmbDecreto.Name = "cmbDecreto"
        Me.cmbDecreto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbLimiti, "cmbLimiti")
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PanelNorme2013_2012
        '
        resources.ApplyResources(Me.PanelNorme2013_2012, "PanelNorme2013_2012")
        Me.PanelNorme2013_2012.BackColor = System.Drawing.Color.White
        Me.PanelNorme2013_2012.Controls.Add(Me.TableLayoutPanelImpostazioni)
        Me.PanelNorme2013_2012.Name = "PanelNorme2013_2012"
        '
        'TableLayoutPanelImpostazioni
        '
        resources.ApplyResources(Me.TableLayoutPanelImpostazioni, "TableLayoutPanelImpostazioni")
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxCalcoloProgetto, 2, 11)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxFiloFisso, 2, 10)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.chkEseguiCalcoloProgetto_C, 1, 12)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.chkEseguiCalcoloProgetto_H, 1, 11)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.lblCalcoloProgetto, 0, 11)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.cmbFiloFisso, 1, 10)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.LabelFiloFisso, 0, 10)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxAlbedo, 3, 7)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.pctAlbedo, 2, 7)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.cmbAlbedo, 1, 7)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxMetodoCalcoloZNR, 2, 3)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.cmbZCAnaliticoTabellare, 1, 3)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxMetodoCalcolo, 2, 2)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.LabelCalcoloZNR, 0, 3)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.LabelCalcoloCT, 0, 2)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.cmbCTAnaliticoTabellare, 1, 2)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.lblCalcoloProgettoC, 0, 12)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.Button1, 2, 4)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.PictureBoxAnaliticoterreno, 3, 4)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.chkPontiAuto, 1, 4)
        Me.TableLayoutPanelImpostazioni.Controls.Add(Me.lblStruVersoTerreno, 0, 4)
        Me.TableLayoutPanelImpostazioni.Name = "TableLayoutPanelImpostazioni"
        '
        'PictureBoxCalcoloProgetto
        '
        resources.ApplyResources(Me.PictureBoxCalcoloProgetto, "PictureBoxCalcoloProgetto")
        Me.PictureBoxCalcoloProgetto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCalcoloProgetto.Name = "PictureBoxCalcoloProgetto"
        Me.PictureBoxCalcoloProgetto.TabStop = False
        '
        'PictureBoxFiloFisso
        '
        resources.ApplyResources(Me.PictureBoxFiloFisso, "PictureBoxFiloFisso")
        Me.PictureBoxFiloFisso.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxFiloFisso.Name = "PictureBoxFiloFisso"
        Me.PictureBoxFiloFisso.TabStop = False
        '
        'chkEseguiCalcoloProgetto_C
        '
        resources.ApplyResources(Me.chkEseguiCalcoloProgetto_C, "chkEseguiCalcoloProgetto_C")
        '
        '
        '
        Me.chkEseguiCalcoloProgetto_C.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEseguiCalcoloProgetto_C.Name = "chkEseguiCalcoloProgetto_C"
        Me.chkEseguiCalcoloProgetto_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkEseguiCalcoloProgetto_H
        '
        resources.ApplyResources(Me.chkEseguiCalcoloProgetto_H, "chkEseguiCalcoloProgetto_H")
        '
        '
        '
        Me.chkEseguiCalcoloProgetto_H.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEseguiCalcoloProgetto_H.Name = "chkEseguiCalcoloProgetto_H"
        Me.chkEseguiCalcoloProgetto_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblCalcoloProgetto
        '
        resources.ApplyResources(Me.lblCalcoloProgetto, "lblCalcoloProgetto")
        Me.lblCalcoloProgetto.BackColor = System.Drawing.Color.White
        Me.lblCalcoloProgetto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalcoloProgetto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalcoloProgetto.Name = "lblCalcoloProgetto"
        '
        'cmbFiloFisso
        '
        Me.cmbFiloFisso.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbFiloFisso, "cmbFiloFisso")
        Me.cmbFiloFisso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFiloFisso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiloFisso.ForeColor = System.Drawing.Color.Black
        Me.cmbFiloFisso.FormattingEnabled = True
        Me.cmbFiloFisso.Name = "cmbFiloFisso"
        Me.cmbFiloFisso.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'LabelFiloFisso
        '
        resources.ApplyResources(Me.LabelFiloFisso, "LabelFiloFisso")
        Me.LabelFiloFisso.Name = "LabelFiloFisso"
        '
        'PictureBoxAlbedo
        '
        resources.ApplyResources(Me.PictureBoxAlbedo, "PictureBoxAlbedo")
        Me.PictureBoxAlbedo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxAlbedo.Image = My.Resources.Resources.help_16
        Me.PictureBoxAlbedo.Name = "PictureBoxAlbedo"
        Me.PictureBoxAlbedo.TabStop = False
        '
        'pctAlbedo
        '
        resources.ApplyResources(Me.pctAlbedo, "pctAlbedo")
        Me.pctAlbedo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctAlbedo.Image = My.Resources.Resources.punti
        Me.pctAlbedo.Name = "pctAlbedo"
        Me.pctAlbedo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctAlbedo, resources.GetString("pctAlbedo.ToolTip"))
        '
        'cmbAlbedo
        '
        Me.cmbAlbedo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbAlbedo, "cmbAlbedo")
        Me.cmbAlbedo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAlbedo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlbedo.DropDownWidth = 300
        Me.cmbAlbedo.ForeColor = System.Drawing.Color.Black
        Me.cmbAlbedo.FormattingEnabled = True
        Me.cmbAlbedo.Name = "cmbAlbedo"
        Me.cmbAlbedo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'PictureBoxMetodoCalcoloZNR
        '
        resources.ApplyResources(Me.PictureBoxMetodoCalcoloZNR, "PictureBoxMetodoCalcoloZNR")
        Me.PictureBoxMetodoCalcoloZNR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxMetodoCalcoloZNR.Name = "PictureBoxMetodoCalcoloZNR"
        Me.PictureBoxMetodoCalcoloZNR.TabStop = False
        '
        'cmbZCAnaliticoTabellare
        '
        Me.cmbZCAnaliticoTabellare.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbZCAnaliticoTabellare, "cmbZCAnaliticoTabellare")
        Me.cmbZCAnaliticoTabellare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZCAnaliticoTabellare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZCAnaliticoTabellare.ForeColor = System.Drawing.Color.Black
        Me.cmbZCAnaliticoTabellare.FormattingEnabled = True
        Me.cmbZCAnaliticoTabellare.Name = "cmbZCAnaliticoTabellare"
        Me.cmbZCAnaliticoTabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxMetodoCalcolo
        '
        resources.ApplyResources(Me.PictureBoxMetodoCalcolo, "PictureBoxMetodoCalcolo")
        Me.PictureBoxMetodoCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxMetodoCalcolo.Name = "PictureBoxMetodoCalcolo"
        Me.PictureBoxMetodoCalcolo.TabStop = False
        '
        'LabelCalcoloZNR
        '
        resources.ApplyResources(Me.LabelCalcoloZNR, "LabelCalcoloZNR")
        Me.LabelCalcoloZNR.BackColor = System.Drawing.Color.White
        Me.LabelCalcoloZNR.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalcoloZNR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalcoloZNR.Name = "LabelCalcoloZNR"
        '
        'LabelCalcoloCT
        '
        resources.ApplyResources(Me.LabelCalcoloCT, "LabelCalcoloCT")
        Me.LabelCalcoloCT.BackColor = System.Drawing.Color.White
        Me.LabelCalcoloCT.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCalcoloCT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCalcoloCT.Name = "LabelCalcoloCT"
        '
        'cmbCTAnaliticoTabellare
        '
        Me.cmbCTAnaliticoTabellare.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbCTAnaliticoTabellare, "cmbCTAnaliticoTabellare")
        Me.cmbCTAnaliticoTabellare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCTAnaliticoTabellare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCTAnaliticoTabellare.ForeColor = System.Drawing.Color.Black
        Me.cmbCTAnaliticoTabellare.FormattingEnabled = True
        Me.cmbCTAnaliticoTabellare.Name = "cmbCTAnaliticoTabellare"
        Me.cmbCTAnaliticoTabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblCalcoloProgettoC
        '
        resources.ApplyResources(Me.lblCalcoloProgettoC, "lblCalcoloProgettoC")
        Me.lblCalcoloProgettoC.BackColor = System.Drawing.Color.White
        Me.lblCalcoloProgettoC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalcoloProgettoC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalcoloProgettoC.Name = "lblCalcoloProgettoC"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.Image = My.Resources.Resources.punti
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBoxAnaliticoterreno
        '
        resources.ApplyResources(Me.PictureBoxAnaliticoterreno, "PictureBoxAnaliticoterreno")
        Me.PictureBoxAnaliticoterreno.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxAnaliticoterreno.Name = "PictureBoxAnaliticoterreno"
        Me.PictureBoxAnaliticoterreno.TabStop = False
        '
        'chkPontiAuto
        '
        resources.ApplyResources(Me.chkPontiAuto, "chkPontiAuto")
        '
        '
        '
        Me.chkPontiAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPontiAuto.Name = "chkPontiAuto"
        Me.chkPontiAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblStruVersoTerreno
        '
        resources.ApplyResources(Me.lblStruVersoTerreno, "lblStruVersoTerreno")
        Me.lblStruVersoTerreno.BackColor = System.Drawing.Color.White
        Me.lblStruVersoTerreno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStruVersoTerreno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStruVersoTerreno.Name = "lblStruVersoTerreno"
        '
        'PanelCheckEdificio
        '
        resources.ApplyResources(Me.PanelCheckEdificio, "PanelCheckEdificio")
        Me.PanelCheckEdificio.Controls.Add(Me.LinkLabelSsuV)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxNonMetanizzata)
        Me.PanelCheckEdificio.Controls.Add(Me.Label15)
        Me.PanelCheckEdificio.Controls.Add(Me.Label10)
        Me.PanelCheckEdificio.Controls.Add(Me.chkEdificioEnergiaQuasiZero)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxNZEB)
        Me.PanelCheckEdificio.Controls.Add(Me.ChkAreaNonMetanizzata)
        Me.PanelCheckEdificio.Controls.Add(Me.txtAnnoCostruzione)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxVincolato)
        Me.PanelCheckEdificio.Controls.Add(Me.ChkEdificioVincolato)
        Me.PanelCheckEdificio.Controls.Add(Me.chkEdificioPubblico)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxZonaCompletamento)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxCentroStorico)
        Me.PanelCheckEdificio.Controls.Add(Me.ChkEdificioInZonaCompletamento)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxPubblico)
        Me.PanelCheckEdificio.Controls.Add(Me.chkEdificioUsoPubblico)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxUsoPubblico)
        Me.PanelCheckEdificio.Controls.Add(Me.ChkEdificioInCentroStorico)
        Me.PanelCheckEdificio.Name = "PanelCheckEdificio"
        '
        'LinkLabelSsuV
        '
        resources.ApplyResources(Me.LinkLabelSsuV, "LinkLabelSsuV")
        Me.LinkLabelSsuV.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSsuV.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSsuV.Name = "LinkLabelSsuV"
        Me.LinkLabelSsuV.TabStop = True
        '
        'PictureBoxNonMetanizzata
        '
        Me.PictureBoxNonMetanizzata.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxNonMetanizzata, "PictureBoxNonMetanizzata")
        Me.PictureBoxNonMetanizzata.Name = "PictureBoxNonMetanizzata"
        Me.PictureBoxNonMetanizzata.TabStop = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'chkEdificioEnergiaQuasiZero
        '
        resources.ApplyResources(Me.chkEdificioEnergiaQuasiZero, "chkEdificioEnergiaQuasiZero")
        '
        '
        '
        Me.chkEdificioEnergiaQuasiZero.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdificioEnergiaQuasiZero.Name = "chkEdificioEnergiaQuasiZero"
        Me.chkEdificioEnergiaQuasiZero.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxNZEB
        '
        Me.PictureBoxNZEB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxNZEB.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PictureBoxNZEB, "PictureBoxNZEB")
        Me.PictureBoxNZEB.InitialImage = My.Resources.Resources.help_16
        Me.PictureBoxNZEB.Name = "PictureBoxNZEB"
        Me.PictureBoxNZEB.TabStop = False
        '
        'ChkAreaNonMetanizzata
        '
        resources.ApplyResources(Me.ChkAreaNonMetanizzata, "ChkAreaNonMetanizzata")
        '
        '
        '
        Me.ChkAreaNonMetanizzata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkAreaNonMetanizzata.Name = "ChkAreaNonMetanizzata"
        Me.ChkAreaNonMetanizzata.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtAnnoCostruzione
        '
        Me.txtAnnoCostruzione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAnnoCostruzione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAnnoCostruzione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAnnoCostruzione, "txtAnnoCostruzione")
        Me.txtAnnoCostruzione.Name = "txtAnnoCostruzione"
        Me.txtAnnoCostruzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtAnnoCostruzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtAnnoCostruzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAnnoCostruzione.ValoreMaxValidazione = 0R
        Me.txtAnnoCostruzione.ValoreMinValidazione = 0R
        '
        'PictureBoxVincolato
        '
        Me.PictureBoxVincolato.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxVincolato, "PictureBoxVincolato")
        Me.PictureBoxVincolato.Name = "PictureBoxVincolato"
        Me.PictureBoxVincolato.TabStop = False
        '
        'ChkEdificioVincolato
        '
        resources.ApplyResources(Me.ChkEdificioVincolato, "ChkEdificioVincolato")
        '
        '
        '
        Me.ChkEdificioVincolato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioVincolato.Name = "ChkEdificioVincolato"
        Me.ChkEdificioVincolato.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkEdificioPubblico
        '
        resources.ApplyResources(Me.chkEdificioPubblico, "chkEdificioPubblico")
        '
        '
        '
        Me.chkEdificioPubblico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdificioPubblico.Name = "chkEdificioPubblico"
        Me.chkEdificioPubblico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkEdificioPubblico, resources.GetString("chkEdificioPubblico.ToolTip"))
        '
        'PictureBoxZonaCompletamento
        '
        Me.PictureBoxZonaCompletamento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxZonaCompletamento, "PictureBoxZonaCompletamento")
        Me.PictureBoxZonaCompletamento.Name = "PictureBoxZonaCompletamento"
        Me.PictureBoxZonaCompletamento.TabStop = False
        '
        'PictureBoxCentroStorico
        '
        Me.PictureBoxCentroStorico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxCentroStorico, "PictureBoxCentroStorico")
        Me.PictureBoxCentroStorico.Name = "PictureBoxCentroStorico"
        Me.PictureBoxCentroStorico.TabStop = False
        '
        'ChkEdificioInZonaCompletamento
        '
        resources.ApplyResources(Me.ChkEdificioInZonaCompletamento, "ChkEdificioInZonaCompletamento")
        '
        '
        '
        Me.ChkEdificioInZonaCompletamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioInZonaCompletamento.Name = "ChkEdificioInZonaCompletamento"
        Me.ChkEdificioInZonaCompletamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PictureBoxPubblico
        '
        Me.PictureBoxPubblico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxPubblico, "PictureBoxPubblico")
        Me.PictureBoxPubblico.Name = "PictureBoxPubblico"
        Me.PictureBoxPubblico.TabStop = False
        '
        'chkEdificioUsoPubblico
        '
        resources.ApplyResources(Me.chkEdificioUsoPubblico, "chkEdificioUsoPubblico")
        '
        '
        '
        Me.chkEdificioUsoPubblico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdificioUsoPubblico.Name = "chkEdificioUsoPubblico"
        Me.chkEdificioUsoPubblico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkEdificioUsoPubblico, resources.GetString("chkEdificioUsoPubblico.ToolTip"))
        '
        'PictureBoxUsoPubblico
        '
        Me.PictureBoxUsoPubblico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxUsoPubblico, "PictureBoxUsoPubblico")
        Me.PictureBoxUsoPubblico.Name = "PictureBoxUsoPubblico"
        Me.PictureBoxUsoPubblico.TabStop = False
        '
        'ChkEdificioInCentroStorico
        '
        resources.ApplyResources(Me.ChkEdificioInCentroStorico, "ChkEdificioInCentroStorico")
        '
        '
        '
        Me.ChkEdificioInCentroStorico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioInCentroStorico.Name = "ChkEdificioInCentroStorico"
        Me.ChkEdificioInCentroStorico.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.Controls.Add(Me.txtDescrizione)
        resources.ApplyResources(Me.PanelDescrizione, "PanelDescrizione")
        Me.PanelDescrizione.Name = "PanelDescrizione"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'PanelTAB
        '
        resources.ApplyResources(Me.PanelTAB, "PanelTAB")
        Me.PanelTAB.Controls.Add(Me.btnAllegati)
        Me.PanelTAB.Controls.Add(Me.btnImpostazioni)
        Me.PanelTAB.Controls.Add(Me.btnEdificio)
        Me.PanelTAB.Name = "PanelTAB"
        '
        'btnAllegati
        '
        resources.ApplyResources(Me.btnAllegati, "btnAllegati")
        Me.btnAllegati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllegati.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnAllegati.Name = "btnAllegati"
        Me.ToolTip1.SetToolTip(Me.btnAllegati, resources.GetString("btnAllegati.ToolTip"))
        '
        'btnImpostazioni
        '
        resources.ApplyResources(Me.btnImpostazioni, "btnImpostazioni")
        Me.btnImpostazioni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImpostazioni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnImpostazioni.Name = "btnImpostazioni"
        Me.ToolTip1.SetToolTip(Me.btnImpostazioni, resources.GetString("btnImpostazioni.ToolTip"))
        '
        'btnEdificio
        '
        resources.ApplyResources(Me.btnEdificio, "btnEdificio")
        Me.btnEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEdificio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdificio.Name = "btnEdificio"
        Me.ToolTip1.SetToolTip(Me.btnEdificio, resources.GetString("btnEdificio.ToolTip"))
        '
        'PanelCopertina
        '
        Me.PanelCopertina.AllowDrop = True
        Me.PanelCopertina.Controls.Add(Me.LinkLabel1)
        Me.PanelCopertina.Controls.Add(Me.pctCopertina)
        resources.ApplyResources(Me.PanelCopertina, "PanelCopertina")
        Me.PanelCopertina.Name = "PanelCopertina"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'pctCopertina
        '
        Me.pctCopertina.BackColor = System.Drawing.Color.White
        Me.pctCopertina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctCopertina, "pctCopertina")
        Me.pctCopertina.Name = "pctCopertina"
        Me.pctCopertina.TabStop = False
        '
        'PanelRegistra
        '
        Me.PanelRegistra.Controls.Add(Me.butANNULLA)
        Me.PanelRegistra.Controls.Add(Me.butREGISTRA)
        resources.ApplyResources(Me.PanelRegistra, "PanelRegistra")
        Me.PanelRegistra.Name = "PanelRegistra"
        '
        'butANNULLA
        '
        resources.ApplyResources(Me.butANNULLA, "butANNULLA")
        Me.butANNULLA.Name = "butANNULLA"
        Me.butANNULLA.UseVisualStyleBackColor = True
        '
        'butREGISTRA
        '
        resources.ApplyResources(Me.butREGISTRA, "butREGISTRA")
        Me.butREGISTRA.Name = "butREGISTRA"
        Me.butREGISTRA.UseVisualStyleBackColor = True
        '
        'SuperTooltip1
        '
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'ctrHOME_DatiGenerali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.PanelGRANDE_SINISTRA)
        Me.Controls.Add(Me.PanelRegistra)
        Me.Name = "ctrHOME_DatiGenerali"
        Me.PanelGRANDE_SINISTRA.ResumeLayout(False)
        Me.PanelGRANDE_SINISTRA.PerformLayout()
        Me.PanelPrincipale.ResumeLayout(False)
        Me.PanelPrincipale.PerformLayout()
        Me.ExpandablePanelImmobile.ResumeLayout(False)
        Me.ExpandablePanelImmobile.PerformLayout()
        Me.PanelImmobile.ResumeLayout(False)
        Me.PanelImmobile.PerformLayout()
        Me.PanelSuperficie.ResumeLayout(False)
        Me.PanelSuperficie.PerformLayout()
        Me.PanelRicavaSuperficie.ResumeLayout(False)
        Me.PanelRicavaSuperficie.PerformLayout()
        Me.PanelGeometria_Zona.ResumeLayout(False)
        Me.PanelGeometria_Zona.PerformLayout()
        Me.PanelRicavaGeometria.ResumeLayout(False)
        Me.PanelRicavaGeometria.PerformLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelAPE_AQE.ResumeLayout(False)
        Me.ExpandablePanelAPE_AQE.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tblAPE_AQE.ResumeLayout(False)
        Me.tblAPE_AQE.PerformLayout()
        CType(Me.PictureBoxMotivazioneRilascio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCaratteristicheCostruttive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxServizioEnergia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDIA.ResumeLayout(False)
        Me.tblDatiAggiuntivi.ResumeLayout(False)
        Me.tblDatiAggiuntivi.PerformLayout()
        CType(Me.PictureBoxDIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelInterevnto.ResumeLayout(False)
        Me.ExpandablePanelInterevnto.PerformLayout()
        Me.tblIntervento.ResumeLayout(False)
        Me.tblIntervento.PerformLayout()
        Me.tblCheckSuperbonus.ResumeLayout(False)
        Me.tblCheckSuperbonus.PerformLayout()
        CType(Me.PictureBoxReddito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxSal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelPratica.ResumeLayout(False)
        Me.TableLayoutPanelPratica.PerformLayout()
        Me.tblCheckIntervento.ResumeLayout(False)
        Me.tblCheckIntervento.PerformLayout()
        CType(Me.PictureBoxristrRilevante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCoinvolgeImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.PanelPiemonte.ResumeLayout(False)
        Me.PanelPiemonte.PerformLayout()
        Me.PanelBonusFiscali.ResumeLayout(False)
        Me.PanelBonusFiscali.PerformLayout()
        CType(Me.PictureBoxInterventoTuttiSerramenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxStrumentale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVerbale.ResumeLayout(False)
        Me.PanelVerbale.PerformLayout()
        CType(Me.PictureBoxVerbale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelIndirizzo.ResumeLayout(False)
        Me.ExpandablePanelIndirizzo.PerformLayout()
        Me.tblComune.ResumeLayout(False)
        Me.tblComune.PerformLayout()
        Me.TableLayoutPanelCoordinateGIS.ResumeLayout(False)
        Me.TableLayoutPanelCoordinateGIS.PerformLayout()
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeft.PerformLayout()
        Me.PanelNorma.ResumeLayout(False)
        Me.PanelNorma.PerformLayout()
        Me.PanelVecchieNorme.ResumeLayout(False)
        Me.PanelVecchieNorme.PerformLayout()
        Me.TableLayoutPanelNorma.ResumeLayout(False)
        Me.PanelNorme2013_2012.ResumeLayout(False)
        Me.PanelNorme2013_2012.PerformLayout()
        Me.TableLayoutPanelImpostazioni.ResumeLayout(False)
        Me.TableLayoutPanelImpostazioni.PerformLayout()
        CType(Me.PictureBoxCalcoloProgetto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFiloFisso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxAlbedo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctAlbedo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxMetodoCalcoloZNR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxMetodoCalcolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxAnaliticoterreno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCheckEdificio.ResumeLayout(False)
        Me.PanelCheckEdificio.PerformLayout()
        CType(Me.PictureBoxNonMetanizzata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNZEB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxVincolato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxZonaCompletamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxPubblico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxUsoPubblico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDescrizione.ResumeLayout(False)
        Me.PanelTAB.ResumeLayout(False)
        Me.PanelTAB.PerformLayout()
        Me.PanelCopertina.ResumeLayout(False)
        Me.PanelCopertina.PerformLayout()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRegistra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
