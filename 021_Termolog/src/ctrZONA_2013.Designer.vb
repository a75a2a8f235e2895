Partial Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_2013))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.cmbIntonaco_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolamento_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbParetiEsterne_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPavimenti_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PanelGeometria_Zona = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkRicavaDimensioniGrafica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPresenteRAFFRESCAMENTO = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblUmidificazione = New System.Windows.Forms.Label()
        Me.chkPresenteDeumidificazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPresenteUmidificazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblPresenteRaffrescamento = New System.Windows.Forms.Label()
        Me.lblPresenteACS = New System.Windows.Forms.Label()
        Me.ExpandablePanel_ZONA_DatiGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.tipClassificazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelDatiGenerali_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.cmbUnitaImmobiliare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtDescrizione_Zona = New System.Windows.Forms.TextBox()
        Me.cmbSubClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.tipRicavaDimensioniGrafica = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblClassificazione = New System.Windows.Forms.Label()
        Me.lblSubClassificazione = New System.Windows.Forms.Label()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.butRisultati = New System.Windows.Forms.Button()
        Me.chkboolTailored = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanel_ZONA_Servizi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCopia_ZonaServizi = New DevComponents.DotNetBar.ButtonX()
        Me.PanelServizi_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me.chkPresenteILLUMINAZIONE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblPresenteIlluminazione = New System.Windows.Forms.Label()
        Me.chkPresenteACS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkPresenteILLUMINAZIONE_Zona = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPresenteVENTILAZIONE_Zona = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioUmDeum_Dettagliato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioUmDeum_Semplificato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GridUmDeum = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStripListaIlluminazione = New System.Windows.Forms.ToolStrip()
        Me.btnApparecchiatura_Nuova = New System.Windows.Forms.ToolStripButton()
        Me.btnApparecchiatura_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.cmbUmDeum_TipoAttivita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblUMPortataMassica = New System.Windows.Forms.Label()
        Me.lblPortataMassica = New System.Windows.Forms.Label()
        Me.ExpandablePanel_ZONA_CapacitàTermica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnCopia_ZonaCapacita = New DevComponents.DotNetBar.ButtonX()
        Me.PanelCapacitàTermica_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbNPiani_11300 = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtCapacitaTermica_11300 = New RensaTra.Controlli.LogicalTextBox()
        Me.ExpandablePanel_LOCALE_ProgettoInvernale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.chkACS_Tutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.PanelCalcoloACS = New System.Windows.Forms.Panel()
        Me.PanelggACS = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtGGAnno_11300 = New System.Windows.Forms.TextBox()
        Me.RadioGGAnno_11300 = New System.Windows.Forms.RadioButton()
        Me.RadioAnnoIntero_11300 = New System.Windows.Forms.RadioButton()
        Me.GroupBoxACS_11300 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNascosto = New System.Windows.Forms.Panel()
        Me.ExpandablePanel_LOCALE_ProgettoEstivo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanel_LOCALE_Ventilazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanel_ZONA_UmDeum = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnCopiaUmDeum = New DevComponents.DotNetBar.ButtonX()
        Me.PanelUmDeum_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPortataMassica = New RensaTra.Controlli.LogicalTextBox()
        Me.Panel_TestataGridUmDeum = New System.Windows.Forms.Panel()
        Me.txtUmDeum = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_ZONA_ACS = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnCopia_ACS = New DevComponents.DotNetBar.ButtonX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelACS_ZONA = New System.Windows.Forms.Panel()
        Me.PanelACS_ZONA_nonRes = New System.Windows.Forms.Panel()
        Me.Grid_TipoAttivita_ACS = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.WarningBoxACS = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStripListaTipoAttivita_ACS = New System.Windows.Forms.ToolStrip()
        Me.txtACS_ZONA = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTipoAttivita_ACS_Nuova = New System.Windows.Forms.ToolStripButton()
        Me.btnTipoAttivita_ACS_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.PanelACS_ZONA_Tutti = New System.Windows.Forms.Panel()
        Me.PanelACS_ZONA_Docce = New System.Windows.Forms.Panel()
        Me.txtVasche = New RensaTra.Controlli.LogicalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDocceNoRecupero = New RensaTra.Controlli.LogicalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDocceRecupero = New RensaTra.Controlli.LogicalTextBox()
        Me.chkDocce = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtEffScambiatore = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblEffScambiatore = New System.Windows.Forms.Label()
        Me.PanelACS_ZONA_Dinamico = New System.Windows.Forms.Panel()
        Me.PanelACS_ZONA_Mensile = New System.Windows.Forms.TableLayoutPanel()
        Me.lblQw0 = New System.Windows.Forms.Label()
        Me.lblQw1 = New System.Windows.Forms.Label()
        Me.txtQw0 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtQw1 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw2 = New System.Windows.Forms.Label()
        Me.txtQw2 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw3 = New System.Windows.Forms.Label()
        Me.txtQw3 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw4 = New System.Windows.Forms.Label()
        Me.txtQw4 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw5 = New System.Windows.Forms.Label()
        Me.txtQw5 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw6 = New System.Windows.Forms.Label()
        Me.txtQw6 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw7 = New System.Windows.Forms.Label()
        Me.txtQw7 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw8 = New System.Windows.Forms.Label()
        Me.txtQw8 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw9 = New System.Windows.Forms.Label()
        Me.txtQw9 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw10 = New System.Windows.Forms.Label()
        Me.txtQw10 = New RensaTra.Controlli.LogicalTextBox()
        Me.lblQw11 = New System.Windows.Forms.Label()
        Me.txtQw11 = New RensaTra.Controlli.LogicalTextBox()
        Me.chkQwnd = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tipWarningBoxACS = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ExpandablePanel_ZONA_Ventilazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnCopia_Infiltrazioni = New DevComponents.DotNetBar.ButtonX()
        Me.PanelVentilazione_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me.tipN50 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtN50 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbClasseSchermatura_Ventilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoCostruzione_Ventilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPermeabilitaInvolucro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbEsposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ExpandablePanel_ZONA_ProgettoInvernale = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnCopia_ZonaProgettoInvernale = New DevComponents.DotNetBar.ButtonX()
        Me.PanelProgettoInvernale_ZONA = New System.Windows.Forms.TableLayoutPanel()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtfRH = New RensaTra.Controlli.LogicalTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.cmbTempoRipresa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbTipoCostruzione_ProgettoInvernale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbClasseSchermatura_ProgettoInvernale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cmbCadutaTempAttenuazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cmbMassaEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.tipMassaEdificio = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTipoCostruzione_ProgettoInvernale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipClasseSchermatura_ProgettoInvernale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipRipresa = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_LOCALE_DatiGenerali = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelDatiGenerali_LOCALE = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDescrizione_Locale = New System.Windows.Forms.TextBox()
        Me.cmbTipologiaAmbiente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbZonaRiscaldata = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelGeometria_Locale = New System.Windows.Forms.Panel()
        Me.pctDatiGeoLocale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me._Label1_23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSupUtile_Locale = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtVNetto_Locale = New RensaTra.Controlli.LogicalHighlighted()
        Me._Label1_7 = New System.Windows.Forms.Label()
        Me.txtHMediaNetta_Locale = New RensaTra.Controlli.LogicalHighlighted()
        Me.ExpandablePanel_LOCALE_Illuminazione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel_LOCALE = New System.Windows.Forms.Panel()
        Me.ExpandablePanel_LOCALE_ProfiliUso = New DevComponents.DotNetBar.ExpandablePanel()
        Me.panelProfiloUso = New System.Windows.Forms.Panel()
        Me.chkSchedulingDiLocale = New System.Windows.Forms.CheckBox()
        Me.Panel_ZONA = New System.Windows.Forms.Panel()
        Me.PanelZonaCopiaVentilazioneDiZona = New System.Windows.Forms.Panel()
        Me.btnCopia_ZonaVentilazione = New DevComponents.DotNetBar.ButtonX()
        Me.PanelZonaCopiaIlluminazione = New System.Windows.Forms.Panel()
        Me.btnCopia_ZonaIlluminazione = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanel_ZONA_Consip = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel_ZONA_Consip = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl2ngiorniConsip = New System.Windows.Forms.Label()
        Me.txtngiorniConsip = New RensaTra.Controlli.LogicalTextBox()
        Me.lblngiorniConsip = New System.Windows.Forms.Label()
        Me.lblStrutturaConsip = New System.Windows.Forms.Label()
        Me.cmbStrutturaConsip = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblhsettConsip = New System.Windows.Forms.Label()
        Me.txthsettConsip = New RensaTra.Controlli.LogicalTextBox()
        Me.lbl2hsettConsip = New System.Windows.Forms.Label()
        Me.ExpandablePanelZona_Schedule = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelGeo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelGeometria_Zona_msg = New System.Windows.Forms.Panel()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.PanelGeometria_Zona.SuspendLayout()
        Me.ExpandablePanel_ZONA_DatiGenerali.SuspendLayout()
        CType(Me.tipClassificazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatiGenerali_ZONA.SuspendLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_ZONA_Servizi.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelServizi_ZONA.SuspendLayout()
        CType(Me.GridUmDeum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripListaIlluminazione.SuspendLayout()
        Me.ExpandablePanel_ZONA_CapacitàTermica.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.PanelCapacitàTermica_ZONA.SuspendLayout()
        Me.PanelACS.SuspendLayout()
        Me.PanelCalcoloACS.SuspendLayout()
        Me.PanelggACS.SuspendLayout()
        Me.GroupBoxACS_11300.SuspendLayout()
        Me.PanelNascosto.SuspendLayout()
        Me.ExpandablePanel_ZONA_UmDeum.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelUmDeum_ZONA.SuspendLayout()
        Me.Panel_TestataGridUmDeum.SuspendLayout()
        Me.ExpandablePanel_ZONA_ACS.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelACS_ZONA.SuspendLayout()
        Me.PanelACS_ZONA_nonRes.SuspendLayout()
        CType(Me.Grid_TipoAttivita_ACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStripListaTipoAttivita_ACS.SuspendLayout()
        Me.PanelACS_ZONA_Tutti.SuspendLayout()
        Me.PanelACS_ZONA_Docce.SuspendLayout()
        Me.PanelACS_ZONA_Dinamico.SuspendLayout()
        Me.PanelACS_ZONA_Mensile.SuspendLayout()
        CType(Me.tipWarningBoxACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_ZONA_Ventilazione.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PanelVentilazione_ZONA.SuspendLayout()
        CType(Me.tipN50, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_ZONA_ProgettoInvernale.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelProgettoInvernale_ZONA.SuspendLayout()
        CType(Me.tipMassaEdificio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTipoCostruzione_ProgettoInvernale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipClasseSchermatura_ProgettoInvernale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipRipresa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_LOCALE_DatiGenerali.SuspendLayout()
        Me.PanelDatiGenerali_LOCALE.SuspendLayout()
        Me.PanelGeometria_Locale.SuspendLayout()
        CType(Me.pctDatiGeoLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_LOCALE.SuspendLayout()
        Me.ExpandablePanel_LOCALE_ProfiliUso.SuspendLayout()
        Me.panelProfiloUso.SuspendLayout()
        Me.Panel_ZONA.SuspendLayout()
        Me.PanelZonaCopiaVentilazioneDiZona.SuspendLayout()
        Me.PanelZonaCopiaIlluminazione.SuspendLayout()
        Me.ExpandablePanel_ZONA_Consip.SuspendLayout()
        Me.Panel_ZONA_Consip.SuspendLayout()
        Me.ExpandablePanelGeo.SuspendLayout()
        Me.PanelGeometria_Zona_msg.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbIntonaco_11300
        '
        resources.ApplyResources(Me.cmbIntonaco_11300, "cmbIntonaco_11300")
        Me.cmbIntonaco_11300.DisplayMember = "Text"
        Me.cmbIntonaco_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIntonaco_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntonaco_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbIntonaco_11300.FormattingEnabled = True
        Me.cmbIntonaco_11300.Name = "cmbIntonaco_11300"
        Me.cmbIntonaco_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIsolamento_11300
        '
        resources.ApplyResources(Me.cmbIsolamento_11300, "cmbIsolamento_11300")
        Me.cmbIsolamento_11300.DisplayMember = "Text"
        Me.cmbIsolamento_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamento_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolamento_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamento_11300.FormattingEnabled = True
        Me.cmbIsolamento_11300.Name = "cmbIsolamento_11300"
        Me.cmbIsolamento_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbParetiEsterne_11300
        '
        resources.ApplyResources(Me.cmbParetiEsterne_11300, "cmbParetiEsterne_11300")
        Me.cmbParetiEsterne_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbParetiEsterne_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParetiEsterne_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbParetiEsterne_11300.Name = "cmbParetiEsterne_11300"
        '
        'cmbPavimenti_11300
        '
        resources.ApplyResources(Me.cmbPavimenti_11300, "cmbPavimenti_11300")
        Me.cmbPavimenti_11300.DisplayMember = "Text"
        Me.cmbPavimenti_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPavimenti_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPavimenti_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbPavimenti_11300.FormattingEnabled = True
        Me.cmbPavimenti_11300.Name = "cmbPavimenti_11300"
        Me.cmbPavimenti_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Name = "Label37"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Name = "Label36"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Name = "Label35"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Name = "Label40"
        '
        'PanelGeometria_Zona
        '
        resources.ApplyResources(Me.PanelGeometria_Zona, "PanelGeometria_Zona")
        Me.PanelGeometria_Zona.BackColor = System.Drawing.Color.White
        Me.PanelGeometria_Zona.Controls.Add(Me.Label5)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label7)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label9)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label1)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label3)
        Me.PanelGeometria_Zona.Controls.Add(Me.Label4)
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
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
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
        Me.txtHMediaLorda_Zona.TipDistanza = 6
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
        Me.txtHMediaNetta_Zona.TipDistanza = 6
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
        Me.txtVNetto_Zona.TipDistanza = 6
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
        Me.txtSupLorda_Zona.TipDistanza = 6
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
        Me.txtVLordo_Zona.TipDistanza = 6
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
        Me.txtSupUtile_Zona.TipDistanza = 6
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
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'chkRicavaDimensioniGrafica
        '
        resources.ApplyResources(Me.chkRicavaDimensioniGrafica, "chkRicavaDimensioniGrafica")
        '
        '
        '
        Me.chkRicavaDimensioniGrafica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicavaDimensioniGrafica.Name = "chkRicavaDimensioniGrafica"
        Me.chkRicavaDimensioniGrafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPresenteRAFFRESCAMENTO
        '
        resources.ApplyResources(Me.chkPresenteRAFFRESCAMENTO, "chkPresenteRAFFRESCAMENTO")
        Me.chkPresenteRAFFRESCAMENTO.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteRAFFRESCAMENTO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteRAFFRESCAMENTO.Name = "chkPresenteRAFFRESCAMENTO"
        Me.chkPresenteRAFFRESCAMENTO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblUmidificazione
        '
        resources.ApplyResources(Me.lblUmidificazione, "lblUmidificazione")
        Me.lblUmidificazione.BackColor = System.Drawing.Color.White
        Me.lblUmidificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUmidificazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUmidificazione.Name = "lblUmidificazione"
        '
        'chkPresenteDeumidificazione
        '
        resources.ApplyResources(Me.chkPresenteDeumidificazione, "chkPresenteDeumidificazione")
        Me.chkPresenteDeumidificazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteDeumidificazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteDeumidificazione.Name = "chkPresenteDeumidificazione"
        Me.chkPresenteDeumidificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPresenteUmidificazione
        '
        resources.ApplyResources(Me.chkPresenteUmidificazione, "chkPresenteUmidificazione")
        Me.chkPresenteUmidificazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteUmidificazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteUmidificazione.Name = "chkPresenteUmidificazione"
        Me.chkPresenteUmidificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblPresenteRaffrescamento
        '
        resources.ApplyResources(Me.lblPresenteRaffrescamento, "lblPresenteRaffrescamento")
        Me.lblPresenteRaffrescamento.BackColor = System.Drawing.Color.White
        Me.lblPresenteRaffrescamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPresenteRaffrescamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresenteRaffrescamento.Name = "lblPresenteRaffrescamento"
        '
        'lblPresenteACS
        '
        resources.ApplyResources(Me.lblPresenteACS, "lblPresenteACS")
        Me.lblPresenteACS.BackColor = System.Drawing.Color.White
        Me.lblPresenteACS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPresenteACS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresenteACS.Name = "lblPresenteACS"
        '
        'ExpandablePanel_ZONA_DatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_DatiGenerali, "ExpandablePanel_ZONA_DatiGenerali")
        Me.ExpandablePanel_ZONA_DatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.ButtonX2)
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.tipClassificazione)
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.PanelDatiGenerali_ZONA)
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.butRisultati)
        Me.ExpandablePanel_ZONA_DatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_DatiGenerali, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_DatiGenerali.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_DatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZONA_DatiGenerali.Name = "ExpandablePanel_ZONA_DatiGenerali"
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleHeight = 20
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.GradientAngle = 90
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.BackColor = System.Drawing.Color.White
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.ButtonX2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.ButtonX2, resources.GetString("ButtonX2.ToolTip"))
        '
        'tipClassificazione
        '
        Me.tipClassificazione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipClassificazione, "tipClassificazione")
        Me.tipClassificazione.Name = "tipClassificazione"
        Me.tipClassificazione.TabStop = False
        '
        'PanelDatiGenerali_ZONA
        '
        resources.ApplyResources(Me.PanelDatiGenerali_ZONA, "PanelDatiGenerali_ZONA")
        Me.PanelDatiGenerali_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me._Label1_0, 0, 0)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.cmbUnitaImmobiliare, 1, 3)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.txtDescrizione_Zona, 1, 0)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.cmbSubClassificazione, 1, 2)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.cmbClassificazione, 1, 1)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.tipRicavaDimensioniGrafica, 2, 5)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.lblClassificazione, 0, 1)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.lblSubClassificazione, 0, 2)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.lblUI, 0, 3)
        Me.PanelDatiGenerali_ZONA.Controls.Add(Me.chkRicavaDimensioniGrafica, 1, 5)
        Me.PanelDatiGenerali_ZONA.Name = "PanelDatiGenerali_ZONA"
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.White
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        '
        'cmbUnitaImmobiliare
        '
        resources.ApplyResources(Me.cmbUnitaImmobiliare, "cmbUnitaImmobiliare")
        Me.PanelDatiGenerali_ZONA.SetColumnSpan(Me.cmbUnitaImmobiliare, 4)
        Me.cmbUnitaImmobiliare.DisplayMember = "Text"
        Me.cmbUnitaImmobiliare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUnitaImmobiliare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbUnitaImmobiliare, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbUnitaImmobiliare.ForeColor = System.Drawing.Color.Black
        Me.cmbUnitaImmobiliare.FormattingEnabled = True
        Me.cmbUnitaImmobiliare.Name = "cmbUnitaImmobiliare"
        Me.cmbUnitaImmobiliare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtDescrizione_Zona
        '
        Me.txtDescrizione_Zona.AcceptsReturn = True
        resources.ApplyResources(Me.txtDescrizione_Zona, "txtDescrizione_Zona")
        Me.txtDescrizione_Zona.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource1"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource2"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource3"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource4"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource5"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource6"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource7"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource8"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource9"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource10"), resources.GetString("txtDescrizione_Zona.AutoCompleteCustomSource11")})
        Me.txtDescrizione_Zona.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDescrizione_Zona.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.PanelDatiGenerali_ZONA.SetColumnSpan(Me.txtDescrizione_Zona, 3)
        Me.txtDescrizione_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescrizione_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrizione_Zona.Name = "txtDescrizione_Zona"
        '
        'cmbSubClassificazione
        '
        resources.ApplyResources(Me.cmbSubClassificazione, "cmbSubClassificazione")
        Me.PanelDatiGenerali_ZONA.SetColumnSpan(Me.cmbSubClassificazione, 4)
        Me.cmbSubClassificazione.DisplayMember = "Text"
        Me.cmbSubClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSubClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbSubClassificazione, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbSubClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbSubClassificazione.FormattingEnabled = True
        Me.cmbSubClassificazione.Name = "cmbSubClassificazione"
        Me.cmbSubClassificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbClassificazione
        '
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.PanelDatiGenerali_ZONA.SetColumnSpan(Me.cmbClassificazione, 4)
        Me.cmbClassificazione.DisplayMember = "Text"
        Me.cmbClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbClassificazione, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.FormattingEnabled = True
        Me.cmbClassificazione.Name = "cmbClassificazione"
        Me.cmbClassificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tipRicavaDimensioniGrafica
        '
        Me.tipRicavaDimensioniGrafica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipRicavaDimensioniGrafica, "tipRicavaDimensioniGrafica")
        Me.tipRicavaDimensioniGrafica.Name = "tipRicavaDimensioniGrafica"
        Me.tipRicavaDimensioniGrafica.TabStop = False
        '
        'lblClassificazione
        '
        resources.ApplyResources(Me.lblClassificazione, "lblClassificazione")
        Me.lblClassificazione.BackColor = System.Drawing.Color.White
        Me.lblClassificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClassificazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassificazione.Name = "lblClassificazione"
        '
        'lblSubClassificazione
        '
        resources.ApplyResources(Me.lblSubClassificazione, "lblSubClassificazione")
        Me.lblSubClassificazione.BackColor = System.Drawing.Color.White
        Me.lblSubClassificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubClassificazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubClassificazione.Name = "lblSubClassificazione"
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.BackColor = System.Drawing.Color.White
        Me.lblUI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUI.Name = "lblUI"
        '
        'butRisultati
        '
        Me.butRisultati.BackColor = System.Drawing.Color.White
        Me.butRisultati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butRisultati.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.butRisultati.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.butRisultati, "butRisultati")
        Me.butRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butRisultati.Image = My.Resources.Resources.punti
        Me.butRisultati.Name = "butRisultati"
        Me.ToolTip1.SetToolTip(Me.butRisultati, resources.GetString("butRisultati.ToolTip"))
        Me.butRisultati.UseVisualStyleBackColor = False
        '
        'chkboolTailored
        '
        resources.ApplyResources(Me.chkboolTailored, "chkboolTailored")
        Me.chkboolTailored.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkboolTailored.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkboolTailored.Name = "chkboolTailored"
        Me.chkboolTailored.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ExpandablePanel_ZONA_Servizi
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_Servizi, "ExpandablePanel_ZONA_Servizi")
        Me.ExpandablePanel_ZONA_Servizi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ZONA_Servizi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_Servizi.Controls.Add(Me.Panel3)
        Me.ExpandablePanel_ZONA_Servizi.Controls.Add(Me.PanelServizi_ZONA)
        Me.ExpandablePanel_ZONA_Servizi.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_Servizi, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_Servizi.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_Servizi.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZONA_Servizi.Name = "ExpandablePanel_ZONA_Servizi"
        Me.ExpandablePanel_ZONA_Servizi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Servizi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_Servizi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_Servizi.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_Servizi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_Servizi.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_Servizi.TitleHeight = 20
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_Servizi.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnCopia_ZonaServizi)
        Me.Panel3.Name = "Panel3"
        '
        'btnCopia_ZonaServizi
        '
        Me.btnCopia_ZonaServizi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ZonaServizi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ZonaServizi, "btnCopia_ZonaServizi")
        Me.btnCopia_ZonaServizi.Name = "btnCopia_ZonaServizi"
        Me.btnCopia_ZonaServizi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ZonaServizi.Symbol = ChrW(61452)
        Me.btnCopia_ZonaServizi.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelServizi_ZONA
        '
        resources.ApplyResources(Me.PanelServizi_ZONA, "PanelServizi_ZONA")
        Me.PanelServizi_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteILLUMINAZIONE, 1, 4)
        Me.PanelServizi_ZONA.Controls.Add(Me.lblPresenteIlluminazione, 0, 4)
        Me.PanelServizi_ZONA.Controls.Add(Me.lblPresenteACS, 0, 0)
        Me.PanelServizi_ZONA.Controls.Add(Me.lblUmidificazione, 0, 1)
        Me.PanelServizi_ZONA.Controls.Add(Me.lblPresenteRaffrescamento, 0, 3)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteACS, 1, 0)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteUmidificazione, 1, 1)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteRAFFRESCAMENTO, 1, 3)
        Me.PanelServizi_ZONA.Controls.Add(Me.Label2, 0, 6)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteDeumidificazione, 1, 2)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteILLUMINAZIONE_Zona, 1, 5)
        Me.PanelServizi_ZONA.Controls.Add(Me.chkPresenteVENTILAZIONE_Zona, 1, 6)
        Me.PanelServizi_ZONA.Name = "PanelServizi_ZONA"
        '
        'chkPresenteILLUMINAZIONE
        '
        resources.ApplyResources(Me.chkPresenteILLUMINAZIONE, "chkPresenteILLUMINAZIONE")
        Me.chkPresenteILLUMINAZIONE.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteILLUMINAZIONE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteILLUMINAZIONE.Name = "chkPresenteILLUMINAZIONE"
        Me.chkPresenteILLUMINAZIONE.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblPresenteIlluminazione
        '
        resources.ApplyResources(Me.lblPresenteIlluminazione, "lblPresenteIlluminazione")
        Me.lblPresenteIlluminazione.BackColor = System.Drawing.Color.White
        Me.lblPresenteIlluminazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPresenteIlluminazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresenteIlluminazione.Name = "lblPresenteIlluminazione"
        '
        'chkPresenteACS
        '
        resources.ApplyResources(Me.chkPresenteACS, "chkPresenteACS")
        Me.chkPresenteACS.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteACS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteACS.Name = "chkPresenteACS"
        Me.chkPresenteACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'chkPresenteILLUMINAZIONE_Zona
        '
        resources.ApplyResources(Me.chkPresenteILLUMINAZIONE_Zona, "chkPresenteILLUMINAZIONE_Zona")
        Me.chkPresenteILLUMINAZIONE_Zona.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteILLUMINAZIONE_Zona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteILLUMINAZIONE_Zona.Name = "chkPresenteILLUMINAZIONE_Zona"
        Me.chkPresenteILLUMINAZIONE_Zona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkPresenteVENTILAZIONE_Zona
        '
        resources.ApplyResources(Me.chkPresenteVENTILAZIONE_Zona, "chkPresenteVENTILAZIONE_Zona")
        Me.chkPresenteVENTILAZIONE_Zona.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkPresenteVENTILAZIONE_Zona.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteVENTILAZIONE_Zona.Name = "chkPresenteVENTILAZIONE_Zona"
        Me.chkPresenteVENTILAZIONE_Zona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioUmDeum_Dettagliato
        '
        resources.ApplyResources(Me.RadioUmDeum_Dettagliato, "RadioUmDeum_Dettagliato")
        Me.RadioUmDeum_Dettagliato.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.RadioUmDeum_Dettagliato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioUmDeum_Dettagliato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.PanelUmDeum_ZONA.SetColumnSpan(Me.RadioUmDeum_Dettagliato, 3)
        Me.RadioUmDeum_Dettagliato.Name = "RadioUmDeum_Dettagliato"
        '
        'RadioUmDeum_Semplificato
        '
        resources.ApplyResources(Me.RadioUmDeum_Semplificato, "RadioUmDeum_Semplificato")
        Me.RadioUmDeum_Semplificato.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.RadioUmDeum_Semplificato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioUmDeum_Semplificato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioUmDeum_Semplificato.Checked = True
        Me.RadioUmDeum_Semplificato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioUmDeum_Semplificato.CheckValue = "Y"
        Me.PanelUmDeum_ZONA.SetColumnSpan(Me.RadioUmDeum_Semplificato, 3)
        Me.RadioUmDeum_Semplificato.Name = "RadioUmDeum_Semplificato"
        '
        'GridUmDeum
        '
        Me.GridUmDeum.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.GridUmDeum.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "segoe ui"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridUmDeum.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridUmDeum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelUmDeum_ZONA.SetColumnSpan(Me.GridUmDeum, 4)
        Me.GridUmDeum.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridUmDeum.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridUmDeum.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Office2007Custom
        Me.GridUmDeum.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridUmDeum, "GridUmDeum")
        Me.GridUmDeum.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridUmDeum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridUmDeum.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.GridUmDeum.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridUmDeum.Name = "GridUmDeum"
        Me.GridUmDeum.OptimizeInsertRemoveCells = True
        Me.GridUmDeum.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridUmDeum.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeRowCount
        Me.GridUmDeum.ShowCurrentCellBorderBehavior = CType((Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus Or Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideWhenLostFocus), Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridUmDeum.SmartSizeBox = False
        Me.GridUmDeum.ThemeName = "Office2007Silver"
        Me.GridUmDeum.ThemesEnabled = True
        Me.GridUmDeum.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ToolStripListaIlluminazione
        '
        Me.ToolStripListaIlluminazione.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripListaIlluminazione, "ToolStripListaIlluminazione")
        Me.ToolStripListaIlluminazione.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaIlluminazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnApparecchiatura_Nuova, Me.btnApparecchiatura_Elimina})
        Me.ToolStripListaIlluminazione.Name = "ToolStripListaIlluminazione"
        '
        'btnApparecchiatura_Nuova
        '
        Me.btnApparecchiatura_Nuova.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnApparecchiatura_Nuova, "btnApparecchiatura_Nuova")
        Me.btnApparecchiatura_Nuova.Image = My.Resources.Resources.aggiungi_16
        Me.btnApparecchiatura_Nuova.Name = "btnApparecchiatura_Nuova"
        '
        'btnApparecchiatura_Elimina
        '
        Me.btnApparecchiatura_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnApparecchiatura_Elimina, "btnApparecchiatura_Elimina")
        Me.btnApparecchiatura_Elimina.Image = My.Resources.Resources.elimina_16
        Me.btnApparecchiatura_Elimina.Name = "btnApparecchiatura_Elimina"
        '
        'cmbUmDeum_TipoAttivita
        '
        resources.ApplyResources(Me.cmbUmDeum_TipoAttivita, "cmbUmDeum_TipoAttivita")
        Me.PanelUmDeum_ZONA.SetColumnSpan(Me.cmbUmDeum_TipoAttivita, 3)
        Me.cmbUmDeum_TipoAttivita.DisplayMember = "Text"
        Me.cmbUmDeum_TipoAttivita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUmDeum_TipoAttivita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUmDeum_TipoAttivita.DropDownWidth = 197
        Me.cmbUmDeum_TipoAttivita.ForeColor = System.Drawing.Color.Black
        Me.cmbUmDeum_TipoAttivita.FormattingEnabled = True
        Me.cmbUmDeum_TipoAttivita.Name = "cmbUmDeum_TipoAttivita"
        Me.cmbUmDeum_TipoAttivita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'lblUMPortataMassica
        '
        resources.ApplyResources(Me.lblUMPortataMassica, "lblUMPortataMassica")
        Me.lblUMPortataMassica.Name = "lblUMPortataMassica"
        '
        'lblPortataMassica
        '
        resources.ApplyResources(Me.lblPortataMassica, "lblPortataMassica")
        Me.lblPortataMassica.Name = "lblPortataMassica"
        '
        'ExpandablePanel_ZONA_CapacitàTermica
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_CapacitàTermica, "ExpandablePanel_ZONA_CapacitàTermica")
        Me.ExpandablePanel_ZONA_CapacitàTermica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_CapacitàTermica.Controls.Add(Me.Panel7)
        Me.ExpandablePanel_ZONA_CapacitàTermica.Controls.Add(Me.PanelCapacitàTermica_ZONA)
        Me.ExpandablePanel_ZONA_CapacitàTermica.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_CapacitàTermica, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_CapacitàTermica.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_CapacitàTermica.Name = "ExpandablePanel_ZONA_CapacitàTermica"
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_CapacitàTermica.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_CapacitàTermica.TitleStyle.GradientAngle = 90
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.btnCopia_ZonaCapacita)
        Me.Panel7.Name = "Panel7"
        '
        'btnCopia_ZonaCapacita
        '
        Me.btnCopia_ZonaCapacita.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ZonaCapacita.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ZonaCapacita, "btnCopia_ZonaCapacita")
        Me.btnCopia_ZonaCapacita.Name = "btnCopia_ZonaCapacita"
        Me.btnCopia_ZonaCapacita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ZonaCapacita.Symbol = ChrW(61452)
        Me.btnCopia_ZonaCapacita.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelCapacitàTermica_ZONA
        '
        resources.ApplyResources(Me.PanelCapacitàTermica_ZONA, "PanelCapacitàTermica_ZONA")
        Me.PanelCapacitàTermica_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label35, 0, 0)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label38, 0, 3)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.cmbIntonaco_11300, 1, 0)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.cmbPavimenti_11300, 1, 3)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label36, 0, 1)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.cmbIsolamento_11300, 1, 1)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label37, 0, 2)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.cmbParetiEsterne_11300, 1, 2)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label39, 0, 4)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.cmbNPiani_11300, 1, 4)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.Label40, 0, 5)
        Me.PanelCapacitàTermica_ZONA.Controls.Add(Me.txtCapacitaTermica_11300, 1, 5)
        Me.PanelCapacitàTermica_ZONA.Name = "PanelCapacitàTermica_ZONA"
        '
        'cmbNPiani_11300
        '
        resources.ApplyResources(Me.cmbNPiani_11300, "cmbNPiani_11300")
        Me.cmbNPiani_11300.BackColor = System.Drawing.Color.White
        Me.cmbNPiani_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbNPiani_11300.Highlighted = False
        Me.cmbNPiani_11300.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbNPiani_11300.Name = "cmbNPiani_11300"
        Me.cmbNPiani_11300.TipDistanza = 6
        Me.cmbNPiani_11300.TipVisibile = False
        '
        'txtCapacitaTermica_11300
        '
        Me.txtCapacitaTermica_11300.AcceptsReturn = True
        resources.ApplyResources(Me.txtCapacitaTermica_11300, "txtCapacitaTermica_11300")
        Me.txtCapacitaTermica_11300.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCapacitaTermica_11300.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCapacitaTermica_11300.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCapacitaTermica_11300.Name = "txtCapacitaTermica_11300"
        Me.txtCapacitaTermica_11300.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtCapacitaTermica_11300.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtCapacitaTermica_11300.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCapacitaTermica_11300.ValoreMaxValidazione = 0.0R
        Me.txtCapacitaTermica_11300.ValoreMinValidazione = 0.0R
        '
        'ExpandablePanel_LOCALE_ProgettoInvernale
        '
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_ProgettoInvernale, "ExpandablePanel_LOCALE_ProgettoInvernale")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_LOCALE_ProgettoInvernale, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Expanded = False
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.ExpandedBounds = New System.Drawing.Rectangle(0, 173, 861, 230)
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.ExpandOnTitleClick = True
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Name = "ExpandablePanel_LOCALE_ProgettoInvernale"
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_ProgettoInvernale.TitleStyle.GradientAngle = 90
        '
        'chkACS_Tutte
        '
        resources.ApplyResources(Me.chkACS_Tutte, "chkACS_Tutte")
        '
        '
        '
        Me.chkACS_Tutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkACS_Tutte.Name = "chkACS_Tutte"
        Me.chkACS_Tutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelACS
        '
        Me.PanelACS.Controls.Add(Me.chkACS_Tutte)
        Me.PanelACS.Controls.Add(Me.PanelCalcoloACS)
        resources.ApplyResources(Me.PanelACS, "PanelACS")
        Me.PanelACS.Name = "PanelACS"
        '
        'PanelCalcoloACS
        '
        Me.PanelCalcoloACS.Controls.Add(Me.PanelggACS)
        resources.ApplyResources(Me.PanelCalcoloACS, "PanelCalcoloACS")
        Me.PanelCalcoloACS.Name = "PanelCalcoloACS"
        '
        'PanelggACS
        '
        Me.PanelggACS.Controls.Add(Me.Label23)
        Me.PanelggACS.Controls.Add(Me.txtGGAnno_11300)
        Me.PanelggACS.Controls.Add(Me.RadioGGAnno_11300)
        Me.PanelggACS.Controls.Add(Me.RadioAnnoIntero_11300)
        resources.ApplyResources(Me.PanelggACS, "PanelggACS")
        Me.PanelggACS.Name = "PanelggACS"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'txtGGAnno_11300
        '
        Me.txtGGAnno_11300.AcceptsReturn = True
        Me.txtGGAnno_11300.BackColor = System.Drawing.SystemColors.Window
        Me.txtGGAnno_11300.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGGAnno_11300.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtGGAnno_11300, "txtGGAnno_11300")
        Me.txtGGAnno_11300.Name = "txtGGAnno_11300"
        '
        'RadioGGAnno_11300
        '
        Me.RadioGGAnno_11300.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.RadioGGAnno_11300, "RadioGGAnno_11300")
        Me.RadioGGAnno_11300.Name = "RadioGGAnno_11300"
        Me.RadioGGAnno_11300.UseVisualStyleBackColor = True
        '
        'RadioAnnoIntero_11300
        '
        resources.ApplyResources(Me.RadioAnnoIntero_11300, "RadioAnnoIntero_11300")
        Me.RadioAnnoIntero_11300.Checked = True
        Me.RadioAnnoIntero_11300.Name = "RadioAnnoIntero_11300"
        Me.RadioAnnoIntero_11300.TabStop = True
        Me.RadioAnnoIntero_11300.UseVisualStyleBackColor = True
        '
        'GroupBoxACS_11300
        '
        Me.GroupBoxACS_11300.Controls.Add(Me.PanelACS)
        resources.ApplyResources(Me.GroupBoxACS_11300, "GroupBoxACS_11300")
        Me.GroupBoxACS_11300.Name = "GroupBoxACS_11300"
        Me.GroupBoxACS_11300.TabStop = False
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.BackColor = System.Drawing.Color.White
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.ButtonX1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.ButtonX1, resources.GetString("ButtonX1.ToolTip"))
        '
        'PanelNascosto
        '
        Me.PanelNascosto.Controls.Add(Me.chkboolTailored)
        Me.PanelNascosto.Controls.Add(Me.GroupBoxACS_11300)
        resources.ApplyResources(Me.PanelNascosto, "PanelNascosto")
        Me.PanelNascosto.Name = "PanelNascosto"
        '
        'ExpandablePanel_LOCALE_ProgettoEstivo
        '
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_ProgettoEstivo, "ExpandablePanel_LOCALE_ProgettoEstivo")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_LOCALE_ProgettoEstivo, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Expanded = False
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.ExpandedBounds = New System.Drawing.Rectangle(0, 179, 780, 378)
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Name = "ExpandablePanel_LOCALE_ProgettoEstivo"
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_ProgettoEstivo.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanel_LOCALE_Ventilazione
        '
        Me.ExpandablePanel_LOCALE_Ventilazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_Ventilazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_Ventilazione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_Ventilazione, "ExpandablePanel_LOCALE_Ventilazione")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_LOCALE_Ventilazione, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_LOCALE_Ventilazione.Expanded = False
        Me.ExpandablePanel_LOCALE_Ventilazione.ExpandedBounds = New System.Drawing.Rectangle(0, 28, 813, 259)
        Me.ExpandablePanel_LOCALE_Ventilazione.Name = "ExpandablePanel_LOCALE_Ventilazione"
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_Ventilazione.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Ventilazione.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanel_ZONA_UmDeum
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_UmDeum, "ExpandablePanel_ZONA_UmDeum")
        Me.ExpandablePanel_ZONA_UmDeum.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_UmDeum.Controls.Add(Me.Panel6)
        Me.ExpandablePanel_ZONA_UmDeum.Controls.Add(Me.PanelUmDeum_ZONA)
        Me.ExpandablePanel_ZONA_UmDeum.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_UmDeum, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_UmDeum.Name = "ExpandablePanel_ZONA_UmDeum"
        Me.ExpandablePanel_ZONA_UmDeum.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_UmDeum.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_UmDeum.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_UmDeum.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_ZONA_UmDeum.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_UmDeum.TitleStyle.GradientAngle = 90
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.btnCopiaUmDeum)
        Me.Panel6.Name = "Panel6"
        '
        'btnCopiaUmDeum
        '
        Me.btnCopiaUmDeum.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopiaUmDeum.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopiaUmDeum, "btnCopiaUmDeum")
        Me.btnCopiaUmDeum.Name = "btnCopiaUmDeum"
        Me.btnCopiaUmDeum.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopiaUmDeum.Symbol = ChrW(61452)
        Me.btnCopiaUmDeum.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelUmDeum_ZONA
        '
        resources.ApplyResources(Me.PanelUmDeum_ZONA, "PanelUmDeum_ZONA")
        Me.PanelUmDeum_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelUmDeum_ZONA.Controls.Add(Me.lblUMPortataMassica, 2, 1)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.GridUmDeum, 0, 6)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.txtPortataMassica, 1, 1)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.lblPortataMassica, 0, 1)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.RadioUmDeum_Semplificato, 0, 0)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.Panel_TestataGridUmDeum, 0, 5)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.RadioUmDeum_Dettagliato, 0, 2)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.Label62, 0, 3)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.cmbUmDeum_TipoAttivita, 1, 3)
        Me.PanelUmDeum_ZONA.Controls.Add(Me.Label18, 3, 1)
        Me.PanelUmDeum_ZONA.Name = "PanelUmDeum_ZONA"
        '
        'txtPortataMassica
        '
        resources.ApplyResources(Me.txtPortataMassica, "txtPortataMassica")
        Me.txtPortataMassica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPortataMassica.Name = "txtPortataMassica"
        Me.txtPortataMassica.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPortataMassica.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtPortataMassica.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPortataMassica.ValoreMaxValidazione = 0.0R
        Me.txtPortataMassica.ValoreMinValidazione = 0.0R
        '
        'Panel_TestataGridUmDeum
        '
        Me.PanelUmDeum_ZONA.SetColumnSpan(Me.Panel_TestataGridUmDeum, 4)
        Me.Panel_TestataGridUmDeum.Controls.Add(Me.ToolStripListaIlluminazione)
        Me.Panel_TestataGridUmDeum.Controls.Add(Me.txtUmDeum)
        resources.ApplyResources(Me.Panel_TestataGridUmDeum, "Panel_TestataGridUmDeum")
        Me.Panel_TestataGridUmDeum.Name = "Panel_TestataGridUmDeum"
        '
        'txtUmDeum
        '
        Me.txtUmDeum.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtUmDeum, "txtUmDeum")
        Me.txtUmDeum.Highlighted = False
        Me.txtUmDeum.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Label
        Me.txtUmDeum.Name = "txtUmDeum"
        Me.txtUmDeum.TipVisibile = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'ExpandablePanel_ZONA_ACS
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_ACS, "ExpandablePanel_ZONA_ACS")
        Me.ExpandablePanel_ZONA_ACS.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ZONA_ACS.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_ACS.Controls.Add(Me.Panel8)
        Me.ExpandablePanel_ZONA_ACS.Controls.Add(Me.Panel2)
        Me.ExpandablePanel_ZONA_ACS.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_ACS, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_ACS.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_ACS.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZONA_ACS.Name = "ExpandablePanel_ZONA_ACS"
        Me.ExpandablePanel_ZONA_ACS.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_ACS.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_ACS.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_ACS.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_ACS.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_ACS.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_ACS.TitleHeight = 20
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_ACS.TitleStyle.GradientAngle = 90
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.btnCopia_ACS)
        Me.Panel8.Name = "Panel8"
        '
        'btnCopia_ACS
        '
        Me.btnCopia_ACS.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ACS.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ACS, "btnCopia_ACS")
        Me.btnCopia_ACS.Name = "btnCopia_ACS"
        Me.btnCopia_ACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ACS.Symbol = ChrW(61452)
        Me.btnCopia_ACS.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PanelACS_ZONA)
        Me.Panel2.Controls.Add(Me.tipWarningBoxACS)
        Me.Panel2.Name = "Panel2"
        '
        'PanelACS_ZONA
        '
        Me.PanelACS_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelACS_ZONA.Controls.Add(Me.PanelACS_ZONA_nonRes)
        Me.PanelACS_ZONA.Controls.Add(Me.PanelACS_ZONA_Tutti)
        Me.PanelACS_ZONA.Controls.Add(Me.PanelACS_ZONA_Dinamico)
        resources.ApplyResources(Me.PanelACS_ZONA, "PanelACS_ZONA")
        Me.PanelACS_ZONA.Name = "PanelACS_ZONA"
        '
        'PanelACS_ZONA_nonRes
        '
        Me.PanelACS_ZONA_nonRes.BackColor = System.Drawing.Color.White
        Me.PanelACS_ZONA_nonRes.Controls.Add(Me.Grid_TipoAttivita_ACS)
        Me.PanelACS_ZONA_nonRes.Controls.Add(Me.WarningBoxACS)
        Me.PanelACS_ZONA_nonRes.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelACS_ZONA_nonRes, "PanelACS_ZONA_nonRes")
        Me.PanelACS_ZONA_nonRes.Name = "PanelACS_ZONA_nonRes"
        '
        'Grid_TipoAttivita_ACS
        '
        Me.Grid_TipoAttivita_ACS.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Down
        Me.Grid_TipoAttivita_ACS.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "segoe ui"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_TipoAttivita_ACS.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.Grid_TipoAttivita_ACS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Grid_TipoAttivita_ACS.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_TipoAttivita_ACS.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_TipoAttivita_ACS.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Office2007Custom
        Me.Grid_TipoAttivita_ACS.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_TipoAttivita_ACS, "Grid_TipoAttivita_ACS")
        Me.Grid_TipoAttivita_ACS.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.Grid_TipoAttivita_ACS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_TipoAttivita_ACS.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Blue
        Me.Grid_TipoAttivita_ACS.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.Grid_TipoAttivita_ACS.Name = "Grid_TipoAttivita_ACS"
        Me.Grid_TipoAttivita_ACS.OptimizeInsertRemoveCells = True
        Me.Grid_TipoAttivita_ACS.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_TipoAttivita_ACS.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeRowCount
        Me.Grid_TipoAttivita_ACS.ShowCurrentCellBorderBehavior = CType((Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus Or Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideWhenLostFocus), Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid_TipoAttivita_ACS.SmartSizeBox = False
        Me.Grid_TipoAttivita_ACS.ThemeName = "Office2007Silver"
        Me.Grid_TipoAttivita_ACS.ThemesEnabled = True
        Me.Grid_TipoAttivita_ACS.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'WarningBoxACS
        '
        Me.WarningBoxACS.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.WarningBoxACS.CloseButtonVisible = False
        resources.ApplyResources(Me.WarningBoxACS, "WarningBoxACS")
        Me.WarningBoxACS.ForeColor = System.Drawing.Color.Black
        Me.WarningBoxACS.Name = "WarningBoxACS"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStripListaTipoAttivita_ACS)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ToolStripListaTipoAttivita_ACS
        '
        Me.ToolStripListaTipoAttivita_ACS.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripListaTipoAttivita_ACS, "ToolStripListaTipoAttivita_ACS")
        Me.ToolStripListaTipoAttivita_ACS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaTipoAttivita_ACS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtACS_ZONA, Me.ToolStripSeparator1, Me.btnTipoAttivita_ACS_Nuova, Me.btnTipoAttivita_ACS_Elimina})
        Me.ToolStripListaTipoAttivita_ACS.Name = "ToolStripListaTipoAttivita_ACS"
        '
        'txtACS_ZONA
        '
        Me.txtACS_ZONA.Name = "txtACS_ZONA"
        resources.ApplyResources(Me.txtACS_ZONA, "txtACS_ZONA")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnTipoAttivita_ACS_Nuova
        '
        Me.btnTipoAttivita_ACS_Nuova.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnTipoAttivita_ACS_Nuova, "btnTipoAttivita_ACS_Nuova")
        Me.btnTipoAttivita_ACS_Nuova.Image = My.Resources.Resources.aggiungi_16
        Me.btnTipoAttivita_ACS_Nuova.Name = "btnTipoAttivita_ACS_Nuova"
        '
        'btnTipoAttivita_ACS_Elimina
        '
        Me.btnTipoAttivita_ACS_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnTipoAttivita_ACS_Elimina, "btnTipoAttivita_ACS_Elimina")
        Me.btnTipoAttivita_ACS_Elimina.Image = My.Resources.Resources.elimina_16
        Me.btnTipoAttivita_ACS_Elimina.Name = "btnTipoAttivita_ACS_Elimina"
        '
        'PanelACS_ZONA_Tutti
        '
        Me.PanelACS_ZONA_Tutti.Controls.Add(Me.PanelACS_ZONA_Docce)
        Me.PanelACS_ZONA_Tutti.Controls.Add(Me.chkDocce)
        Me.PanelACS_ZONA_Tutti.Controls.Add(Me.txtEffScambiatore)
        Me.PanelACS_ZONA_Tutti.Controls.Add(Me.Label17)
        Me.PanelACS_ZONA_Tutti.Controls.Add(Me.lblEffScambiatore)
        resources.ApplyResources(Me.PanelACS_ZONA_Tutti, "PanelACS_ZONA_Tutti")
        Me.PanelACS_ZONA_Tutti.Name = "PanelACS_ZONA_Tutti"
        '
        'PanelACS_ZONA_Docce
        '
        resources.ApplyResources(Me.PanelACS_ZONA_Docce, "PanelACS_ZONA_Docce")
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.txtVasche)
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.Label13)
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.txtDocceNoRecupero)
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.Label12)
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.Label11)
        Me.PanelACS_ZONA_Docce.Controls.Add(Me.txtDocceRecupero)
        Me.PanelACS_ZONA_Docce.Name = "PanelACS_ZONA_Docce"
        '
        'txtVasche
        '
        Me.txtVasche.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtVasche, "txtVasche")
        Me.txtVasche.Name = "txtVasche"
        Me.txtVasche.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtVasche.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtVasche.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtVasche.ValoreMaxValidazione = 0.0R
        Me.txtVasche.ValoreMinValidazione = 0.0R
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'txtDocceNoRecupero
        '
        Me.txtDocceNoRecupero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDocceNoRecupero, "txtDocceNoRecupero")
        Me.txtDocceNoRecupero.Name = "txtDocceNoRecupero"
        Me.txtDocceNoRecupero.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtDocceNoRecupero.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtDocceNoRecupero.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtDocceNoRecupero.ValoreMaxValidazione = 0.0R
        Me.txtDocceNoRecupero.ValoreMinValidazione = 0.0R
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'txtDocceRecupero
        '
        Me.txtDocceRecupero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtDocceRecupero, "txtDocceRecupero")
        Me.txtDocceRecupero.Name = "txtDocceRecupero"
        Me.txtDocceRecupero.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtDocceRecupero.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtDocceRecupero.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtDocceRecupero.ValoreMaxValidazione = 0.0R
        Me.txtDocceRecupero.ValoreMinValidazione = 0.0R
        '
        'chkDocce
        '
        resources.ApplyResources(Me.chkDocce, "chkDocce")
        Me.chkDocce.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkDocce.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDocce.Name = "chkDocce"
        Me.chkDocce.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtEffScambiatore
        '
        Me.txtEffScambiatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEffScambiatore, "txtEffScambiatore")
        Me.txtEffScambiatore.Name = "txtEffScambiatore"
        Me.txtEffScambiatore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtEffScambiatore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtEffScambiatore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtEffScambiatore.ValoreMaxValidazione = 0.0R
        Me.txtEffScambiatore.ValoreMinValidazione = 0.0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'lblEffScambiatore
        '
        resources.ApplyResources(Me.lblEffScambiatore, "lblEffScambiatore")
        Me.lblEffScambiatore.BackColor = System.Drawing.Color.White
        Me.lblEffScambiatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEffScambiatore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEffScambiatore.Name = "lblEffScambiatore"
        '
        'PanelACS_ZONA_Dinamico
        '
        resources.ApplyResources(Me.PanelACS_ZONA_Dinamico, "PanelACS_ZONA_Dinamico")
        Me.PanelACS_ZONA_Dinamico.Controls.Add(Me.PanelACS_ZONA_Mensile)
        Me.PanelACS_ZONA_Dinamico.Controls.Add(Me.chkQwnd)
        Me.PanelACS_ZONA_Dinamico.Name = "PanelACS_ZONA_Dinamico"
        '
        'PanelACS_ZONA_Mensile
        '
        resources.ApplyResources(Me.PanelACS_ZONA_Mensile, "PanelACS_ZONA_Mensile")
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw0, 0, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw1, 2, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw0, 1, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw1, 3, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw2, 4, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw2, 5, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw3, 6, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw3, 7, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw4, 8, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw4, 9, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw5, 10, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw5, 11, 0)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw6, 0, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw6, 1, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw7, 2, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw7, 3, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw8, 4, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw8, 5, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw9, 6, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw9, 7, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw10, 8, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw10, 9, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.lblQw11, 10, 1)
        Me.PanelACS_ZONA_Mensile.Controls.Add(Me.txtQw11, 11, 1)
        Me.PanelACS_ZONA_Mensile.Name = "PanelACS_ZONA_Mensile"
        '
        'lblQw0
        '
        resources.ApplyResources(Me.lblQw0, "lblQw0")
        Me.lblQw0.Name = "lblQw0"
        '
        'lblQw1
        '
        resources.ApplyResources(Me.lblQw1, "lblQw1")
        Me.lblQw1.Name = "lblQw1"
        '
        'txtQw0
        '
        resources.ApplyResources(Me.txtQw0, "txtQw0")
        Me.txtQw0.BackColor = System.Drawing.Color.White
        Me.txtQw0.Name = "txtQw0"
        Me.txtQw0.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw0.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw0.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw0.ValoreMaxValidazione = 0.0R
        Me.txtQw0.ValoreMinValidazione = 0.0R
        '
        'txtQw1
        '
        resources.ApplyResources(Me.txtQw1, "txtQw1")
        Me.txtQw1.BackColor = System.Drawing.Color.White
        Me.txtQw1.Name = "txtQw1"
        Me.txtQw1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw1.ValoreMaxValidazione = 0.0R
        Me.txtQw1.ValoreMinValidazione = 0.0R
        '
        'lblQw2
        '
        resources.ApplyResources(Me.lblQw2, "lblQw2")
        Me.lblQw2.Name = "lblQw2"
        '
        'txtQw2
        '
        resources.ApplyResources(Me.txtQw2, "txtQw2")
        Me.txtQw2.BackColor = System.Drawing.Color.White
        Me.txtQw2.Name = "txtQw2"
        Me.txtQw2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw2.ValoreMaxValidazione = 0.0R
        Me.txtQw2.ValoreMinValidazione = 0.0R
        '
        'lblQw3
        '
        resources.ApplyResources(Me.lblQw3, "lblQw3")
        Me.lblQw3.Name = "lblQw3"
        '
        'txtQw3
        '
        resources.ApplyResources(Me.txtQw3, "txtQw3")
        Me.txtQw3.BackColor = System.Drawing.Color.White
        Me.txtQw3.Name = "txtQw3"
        Me.txtQw3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw3.ValoreMaxValidazione = 0.0R
        Me.txtQw3.ValoreMinValidazione = 0.0R
        '
        'lblQw4
        '
        resources.ApplyResources(Me.lblQw4, "lblQw4")
        Me.lblQw4.Name = "lblQw4"
        '
        'txtQw4
        '
        resources.ApplyResources(Me.txtQw4, "txtQw4")
        Me.txtQw4.BackColor = System.Drawing.Color.White
        Me.txtQw4.Name = "txtQw4"
        Me.txtQw4.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw4.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw4.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw4.ValoreMaxValidazione = 0.0R
        Me.txtQw4.ValoreMinValidazione = 0.0R
        '
        'lblQw5
        '
        resources.ApplyResources(Me.lblQw5, "lblQw5")
        Me.lblQw5.Name = "lblQw5"
        '
        'txtQw5
        '
        resources.ApplyResources(Me.txtQw5, "txtQw5")
        Me.txtQw5.BackColor = System.Drawing.Color.White
        Me.txtQw5.Name = "txtQw5"
        Me.txtQw5.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw5.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw5.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw5.ValoreMaxValidazione = 0.0R
        Me.txtQw5.ValoreMinValidazione = 0.0R
        '
        'lblQw6
        '
        resources.ApplyResources(Me.lblQw6, "lblQw6")
        Me.lblQw6.Name = "lblQw6"
        '
        'txtQw6
        '
        resources.ApplyResources(Me.txtQw6, "txtQw6")
        Me.txtQw6.BackColor = System.Drawing.Color.White
        Me.txtQw6.Name = "txtQw6"
        Me.txtQw6.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw6.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw6.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw6.ValoreMaxValidazione = 0.0R
        Me.txtQw6.ValoreMinValidazione = 0.0R
        '
        'lblQw7
        '
        resources.ApplyResources(Me.lblQw7, "lblQw7")
        Me.lblQw7.Name = "lblQw7"
        '
        'txtQw7
        '
        resources.ApplyResources(Me.txtQw7, "txtQw7")
        Me.txtQw7.BackColor = System.Drawing.Color.White
        Me.txtQw7.Name = "txtQw7"
        Me.txtQw7.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw7.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw7.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw7.ValoreMaxValidazione = 0.0R
        Me.txtQw7.ValoreMinValidazione = 0.0R
        '
        'lblQw8
        '
        resources.ApplyResources(Me.lblQw8, "lblQw8")
        Me.lblQw8.Name = "lblQw8"
        '
        'txtQw8
        '
        resources.ApplyResources(Me.txtQw8, "txtQw8")
        Me.txtQw8.BackColor = System.Drawing.Color.White
        Me.txtQw8.Name = "txtQw8"
        Me.txtQw8.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw8.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw8.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw8.ValoreMaxValidazione = 0.0R
        Me.txtQw8.ValoreMinValidazione = 0.0R
        '
        'lblQw9
        '
        resources.ApplyResources(Me.lblQw9, "lblQw9")
        Me.lblQw9.Name = "lblQw9"
        '
        'txtQw9
        '
        resources.ApplyResources(Me.txtQw9, "txtQw9")
        Me.txtQw9.BackColor = System.Drawing.Color.White
        Me.txtQw9.Name = "txtQw9"
        Me.txtQw9.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw9.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw9.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw9.ValoreMaxValidazione = 0.0R
        Me.txtQw9.ValoreMinValidazione = 0.0R
        '
        'lblQw10
        '
        resources.ApplyResources(Me.lblQw10, "lblQw10")
        Me.lblQw10.Name = "lblQw10"
        '
        'txtQw10
        '
        resources.ApplyResources(Me.txtQw10, "txtQw10")
        Me.txtQw10.BackColor = System.Drawing.Color.White
        Me.txtQw10.Name = "txtQw10"
        Me.txtQw10.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw10.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw10.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw10.ValoreMaxValidazione = 0.0R
        Me.txtQw10.ValoreMinValidazione = 0.0R
        '
        'lblQw11
        '
        resources.ApplyResources(Me.lblQw11, "lblQw11")
        Me.lblQw11.Name = "lblQw11"
        '
        'txtQw11
        '
        resources.ApplyResources(Me.txtQw11, "txtQw11")
        Me.txtQw11.BackColor = System.Drawing.Color.White
        Me.txtQw11.Name = "txtQw11"
        Me.txtQw11.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtQw11.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtQw11.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtQw11.ValoreMaxValidazione = 0.0R
        Me.txtQw11.ValoreMinValidazione = 0.0R
        '
        'chkQwnd
        '
        resources.ApplyResources(Me.chkQwnd, "chkQwnd")
        Me.chkQwnd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkQwnd.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkQwnd.Name = "chkQwnd"
        Me.chkQwnd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tipWarningBoxACS
        '
        Me.tipWarningBoxACS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipWarningBoxACS.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipWarningBoxACS, "tipWarningBoxACS")
        Me.tipWarningBoxACS.Name = "tipWarningBoxACS"
        Me.tipWarningBoxACS.TabStop = False
        '
        'ExpandablePanel_ZONA_Ventilazione
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_Ventilazione, "ExpandablePanel_ZONA_Ventilazione")
        Me.ExpandablePanel_ZONA_Ventilazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ZONA_Ventilazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_Ventilazione.Controls.Add(Me.Panel5)
        Me.ExpandablePanel_ZONA_Ventilazione.Controls.Add(Me.PanelVentilazione_ZONA)
        Me.ExpandablePanel_ZONA_Ventilazione.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_Ventilazione, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_Ventilazione.Name = "ExpandablePanel_ZONA_Ventilazione"
        Me.ExpandablePanel_ZONA_Ventilazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Ventilazione.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_Ventilazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_Ventilazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_ZONA_Ventilazione.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_Ventilazione.TitleStyle.GradientAngle = 90
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.btnCopia_Infiltrazioni)
        Me.Panel5.Name = "Panel5"
        '
        'btnCopia_Infiltrazioni
        '
        Me.btnCopia_Infiltrazioni.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Infiltrazioni.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Infiltrazioni, "btnCopia_Infiltrazioni")
        Me.btnCopia_Infiltrazioni.Name = "btnCopia_Infiltrazioni"
        Me.btnCopia_Infiltrazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Infiltrazioni.Symbol = ChrW(61452)
        Me.btnCopia_Infiltrazioni.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelVentilazione_ZONA
        '
        resources.ApplyResources(Me.PanelVentilazione_ZONA, "PanelVentilazione_ZONA")
        Me.PanelVentilazione_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelVentilazione_ZONA.Controls.Add(Me.tipN50, 2, 4)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.txtN50, 1, 4)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.Label19, 0, 4)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.Label34, 0, 0)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.Label43, 0, 1)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.Label8, 0, 2)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.Label6, 0, 3)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.cmbClasseSchermatura_Ventilazione, 1, 0)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.cmbTipoCostruzione_Ventilazione, 1, 1)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.cmbPermeabilitaInvolucro, 1, 2)
        Me.PanelVentilazione_ZONA.Controls.Add(Me.cmbEsposizione, 1, 3)
        Me.PanelVentilazione_ZONA.Name = "PanelVentilazione_ZONA"
        '
        'tipN50
        '
        resources.ApplyResources(Me.tipN50, "tipN50")
        Me.tipN50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipN50.Name = "tipN50"
        Me.tipN50.TabStop = False
        '
        'txtN50
        '
        Me.txtN50.AcceptsReturn = True
        resources.ApplyResources(Me.txtN50, "txtN50")
        Me.txtN50.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtN50.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtN50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtN50.Name = "txtN50"
        Me.txtN50.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtN50.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtN50.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtN50.ValoreMaxValidazione = 0.0R
        Me.txtN50.ValoreMinValidazione = 0.0R
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Name = "Label34"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Name = "Label43"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'cmbClasseSchermatura_Ventilazione
        '
        resources.ApplyResources(Me.cmbClasseSchermatura_Ventilazione, "cmbClasseSchermatura_Ventilazione")
        Me.PanelVentilazione_ZONA.SetColumnSpan(Me.cmbClasseSchermatura_Ventilazione, 3)
        Me.cmbClasseSchermatura_Ventilazione.DisplayMember = "Text"
        Me.cmbClasseSchermatura_Ventilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClasseSchermatura_Ventilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasseSchermatura_Ventilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClasseSchermatura_Ventilazione.FormattingEnabled = True
        Me.cmbClasseSchermatura_Ventilazione.Name = "cmbClasseSchermatura_Ventilazione"
        Me.cmbClasseSchermatura_Ventilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoCostruzione_Ventilazione
        '
        resources.ApplyResources(Me.cmbTipoCostruzione_Ventilazione, "cmbTipoCostruzione_Ventilazione")
        Me.PanelVentilazione_ZONA.SetColumnSpan(Me.cmbTipoCostruzione_Ventilazione, 2)
        Me.cmbTipoCostruzione_Ventilazione.DisplayMember = "Text"
        Me.cmbTipoCostruzione_Ventilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCostruzione_Ventilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCostruzione_Ventilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCostruzione_Ventilazione.FormattingEnabled = True
        Me.cmbTipoCostruzione_Ventilazione.Name = "cmbTipoCostruzione_Ventilazione"
        Me.cmbTipoCostruzione_Ventilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbPermeabilitaInvolucro
        '
        resources.ApplyResources(Me.cmbPermeabilitaInvolucro, "cmbPermeabilitaInvolucro")
        Me.PanelVentilazione_ZONA.SetColumnSpan(Me.cmbPermeabilitaInvolucro, 2)
        Me.cmbPermeabilitaInvolucro.DisplayMember = "Text"
        Me.cmbPermeabilitaInvolucro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPermeabilitaInvolucro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPermeabilitaInvolucro.ForeColor = System.Drawing.Color.Black
        Me.cmbPermeabilitaInvolucro.FormattingEnabled = True
        Me.cmbPermeabilitaInvolucro.Name = "cmbPermeabilitaInvolucro"
        Me.cmbPermeabilitaInvolucro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbEsposizione
        '
        resources.ApplyResources(Me.cmbEsposizione, "cmbEsposizione")
        Me.PanelVentilazione_ZONA.SetColumnSpan(Me.cmbEsposizione, 2)
        Me.cmbEsposizione.DisplayMember = "Text"
        Me.cmbEsposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEsposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEsposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbEsposizione.FormattingEnabled = True
        Me.cmbEsposizione.Name = "cmbEsposizione"
        Me.cmbEsposizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ExpandablePanel_ZONA_ProgettoInvernale
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_ProgettoInvernale, "ExpandablePanel_ZONA_ProgettoInvernale")
        Me.ExpandablePanel_ZONA_ProgettoInvernale.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ZONA_ProgettoInvernale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Controls.Add(Me.Panel4)
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Controls.Add(Me.PanelProgettoInvernale_ZONA)
        Me.ExpandablePanel_ZONA_ProgettoInvernale.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_ProgettoInvernale, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_ProgettoInvernale.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_ProgettoInvernale.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Name = "ExpandablePanel_ZONA_ProgettoInvernale"
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_ZONA_ProgettoInvernale.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_ProgettoInvernale.TitleStyle.GradientAngle = 90
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.btnCopia_ZonaProgettoInvernale)
        Me.Panel4.Name = "Panel4"
        '
        'btnCopia_ZonaProgettoInvernale
        '
        Me.btnCopia_ZonaProgettoInvernale.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ZonaProgettoInvernale.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ZonaProgettoInvernale, "btnCopia_ZonaProgettoInvernale")
        Me.btnCopia_ZonaProgettoInvernale.Name = "btnCopia_ZonaProgettoInvernale"
        Me.btnCopia_ZonaProgettoInvernale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ZonaProgettoInvernale.Symbol = ChrW(61452)
        Me.btnCopia_ZonaProgettoInvernale.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelProgettoInvernale_ZONA
        '
        resources.ApplyResources(Me.PanelProgettoInvernale_ZONA, "PanelProgettoInvernale_ZONA")
        Me.PanelProgettoInvernale_ZONA.BackColor = System.Drawing.Color.White
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label70, 0, 5)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.txtfRH, 1, 5)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label27, 0, 0)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label68, 0, 4)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.cmbTempoRipresa, 1, 4)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label29, 0, 1)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.cmbTipoCostruzione_ProgettoInvernale, 1, 1)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.cmbClasseSchermatura_ProgettoInvernale, 1, 0)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label71, 0, 3)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.cmbCadutaTempAttenuazione, 1, 3)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label41, 0, 2)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.cmbMassaEdificio, 1, 2)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label67, 2, 3)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label66, 2, 4)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label64, 2, 5)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.tipMassaEdificio, 4, 2)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.tipTipoCostruzione_ProgettoInvernale, 4, 1)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.tipClasseSchermatura_ProgettoInvernale, 4, 0)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.tipRipresa, 3, 5)
        Me.PanelProgettoInvernale_ZONA.Controls.Add(Me.Label15, 3, 3)
        Me.PanelProgettoInvernale_ZONA.Name = "PanelProgettoInvernale_ZONA"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Name = "Label70"
        '
        'txtfRH
        '
        Me.txtfRH.AcceptsReturn = True
        resources.ApplyResources(Me.txtfRH, "txtfRH")
        Me.txtfRH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtfRH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfRH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfRH.Name = "txtfRH"
        Me.txtfRH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtfRH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtfRH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtfRH.ValoreMaxValidazione = 0.0R
        Me.txtfRH.ValoreMinValidazione = 0.0R
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.BackColor = System.Drawing.Color.White
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Name = "Label68"
        '
        'cmbTempoRipresa
        '
        resources.ApplyResources(Me.cmbTempoRipresa, "cmbTempoRipresa")
        Me.cmbTempoRipresa.DisplayMember = "Text"
        Me.cmbTempoRipresa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTempoRipresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempoRipresa.ForeColor = System.Drawing.Color.Black
        Me.cmbTempoRipresa.FormattingEnabled = True
        Me.cmbTempoRipresa.Name = "cmbTempoRipresa"
        Me.cmbTempoRipresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'cmbTipoCostruzione_ProgettoInvernale
        '
        Me.PanelProgettoInvernale_ZONA.SetColumnSpan(Me.cmbTipoCostruzione_ProgettoInvernale, 3)
        Me.cmbTipoCostruzione_ProgettoInvernale.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTipoCostruzione_ProgettoInvernale, "cmbTipoCostruzione_ProgettoInvernale")
        Me.cmbTipoCostruzione_ProgettoInvernale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCostruzione_ProgettoInvernale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCostruzione_ProgettoInvernale.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCostruzione_ProgettoInvernale.FormattingEnabled = True
        Me.cmbTipoCostruzione_ProgettoInvernale.Name = "cmbTipoCostruzione_ProgettoInvernale"
        Me.cmbTipoCostruzione_ProgettoInvernale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbClasseSchermatura_ProgettoInvernale
        '
        Me.PanelProgettoInvernale_ZONA.SetColumnSpan(Me.cmbClasseSchermatura_ProgettoInvernale, 3)
        Me.cmbClasseSchermatura_ProgettoInvernale.DisplayMember = "Text"
        Me.cmbClasseSchermatura_ProgettoInvernale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClasseSchermatura_ProgettoInvernale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasseSchermatura_ProgettoInvernale.ForeColor = System.Drawing.Color.Black
        Me.cmbClasseSchermatura_ProgettoInvernale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbClasseSchermatura_ProgettoInvernale, "cmbClasseSchermatura_ProgettoInvernale")
        Me.cmbClasseSchermatura_ProgettoInvernale.Name = "cmbClasseSchermatura_ProgettoInvernale"
        Me.cmbClasseSchermatura_ProgettoInvernale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.BackColor = System.Drawing.Color.White
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Name = "Label71"
        '
        'cmbCadutaTempAttenuazione
        '
        resources.ApplyResources(Me.cmbCadutaTempAttenuazione, "cmbCadutaTempAttenuazione")
        Me.cmbCadutaTempAttenuazione.DisplayMember = "Text"
        Me.cmbCadutaTempAttenuazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCadutaTempAttenuazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCadutaTempAttenuazione.ForeColor = System.Drawing.Color.Black
        Me.cmbCadutaTempAttenuazione.FormattingEnabled = True
        Me.cmbCadutaTempAttenuazione.Name = "cmbCadutaTempAttenuazione"
        Me.cmbCadutaTempAttenuazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Name = "Label41"
        '
        'cmbMassaEdificio
        '
        resources.ApplyResources(Me.cmbMassaEdificio, "cmbMassaEdificio")
        Me.PanelProgettoInvernale_ZONA.SetColumnSpan(Me.cmbMassaEdificio, 3)
        Me.cmbMassaEdificio.DisplayMember = "Text"
        Me.cmbMassaEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMassaEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMassaEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbMassaEdificio.FormattingEnabled = True
        Me.cmbMassaEdificio.Name = "cmbMassaEdificio"
        Me.cmbMassaEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.White
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Name = "Label67"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.White
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Name = "Label66"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.BackColor = System.Drawing.Color.White
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Name = "Label64"
        '
        'tipMassaEdificio
        '
        resources.ApplyResources(Me.tipMassaEdificio, "tipMassaEdificio")
        Me.tipMassaEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipMassaEdificio.Name = "tipMassaEdificio"
        Me.tipMassaEdificio.TabStop = False
        '
        'tipTipoCostruzione_ProgettoInvernale
        '
        resources.ApplyResources(Me.tipTipoCostruzione_ProgettoInvernale, "tipTipoCostruzione_ProgettoInvernale")
        Me.tipTipoCostruzione_ProgettoInvernale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTipoCostruzione_ProgettoInvernale.Name = "tipTipoCostruzione_ProgettoInvernale"
        Me.tipTipoCostruzione_ProgettoInvernale.TabStop = False
        '
        'tipClasseSchermatura_ProgettoInvernale
        '
        resources.ApplyResources(Me.tipClasseSchermatura_ProgettoInvernale, "tipClasseSchermatura_ProgettoInvernale")
        Me.tipClasseSchermatura_ProgettoInvernale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipClasseSchermatura_ProgettoInvernale.Name = "tipClasseSchermatura_ProgettoInvernale"
        Me.tipClasseSchermatura_ProgettoInvernale.TabStop = False
        '
        'tipRipresa
        '
        resources.ApplyResources(Me.tipRipresa, "tipRipresa")
        Me.tipRipresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipRipresa.Name = "tipRipresa"
        Me.tipRipresa.TabStop = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'ExpandablePanel_LOCALE_DatiGenerali
        '
        Me.ExpandablePanel_LOCALE_DatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_DatiGenerali.Controls.Add(Me.PanelDatiGenerali_LOCALE)
        Me.ExpandablePanel_LOCALE_DatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_DatiGenerali, "ExpandablePanel_LOCALE_DatiGenerali")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_LOCALE_DatiGenerali, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_LOCALE_DatiGenerali.Expanded = False
        Me.ExpandablePanel_LOCALE_DatiGenerali.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 1034, 119)
        Me.ExpandablePanel_LOCALE_DatiGenerali.ExpandOnTitleClick = True
        Me.ExpandablePanel_LOCALE_DatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_DatiGenerali.Name = "ExpandablePanel_LOCALE_DatiGenerali"
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_DatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleHeight = 20
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_LOCALE_DatiGenerali.TitleStyle.GradientAngle = 90
        '
        'PanelDatiGenerali_LOCALE
        '
        Me.PanelDatiGenerali_LOCALE.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelDatiGenerali_LOCALE, "PanelDatiGenerali_LOCALE")
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.Label10, 0, 0)
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.txtDescrizione_Locale, 1, 0)
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.cmbTipologiaAmbiente, 3, 0)
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.ButtonX1, 2, 0)
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.cmbZonaRiscaldata, 4, 0)
        Me.PanelDatiGenerali_LOCALE.Controls.Add(Me.PanelGeometria_Locale, 0, 2)
        Me.PanelDatiGenerali_LOCALE.Name = "PanelDatiGenerali_LOCALE"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'txtDescrizione_Locale
        '
        Me.txtDescrizione_Locale.AcceptsReturn = True
        resources.ApplyResources(Me.txtDescrizione_Locale, "txtDescrizione_Locale")
        Me.txtDescrizione_Locale.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource1"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource2"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource3"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource4"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource5"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource6"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource7"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource8"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource9"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource10"), resources.GetString("txtDescrizione_Locale.AutoCompleteCustomSource11")})
        Me.txtDescrizione_Locale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDescrizione_Locale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione_Locale.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescrizione_Locale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescrizione_Locale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrizione_Locale.Name = "txtDescrizione_Locale"
        '
        'cmbTipologiaAmbiente
        '
        resources.ApplyResources(Me.cmbTipologiaAmbiente, "cmbTipologiaAmbiente")
        Me.cmbTipologiaAmbiente.DisplayMember = "Text"
        Me.cmbTipologiaAmbiente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaAmbiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaAmbiente.DropDownWidth = 400
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbTipologiaAmbiente, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbTipologiaAmbiente.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaAmbiente.FormattingEnabled = True
        Me.cmbTipologiaAmbiente.Name = "cmbTipologiaAmbiente"
        Me.cmbTipologiaAmbiente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbZonaRiscaldata
        '
        resources.ApplyResources(Me.cmbZonaRiscaldata, "cmbZonaRiscaldata")
        Me.cmbZonaRiscaldata.DisplayMember = "Text"
        Me.cmbZonaRiscaldata.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaRiscaldata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaRiscaldata.DropDownWidth = 300
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbZonaRiscaldata, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.cmbZonaRiscaldata.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaRiscaldata.FormattingEnabled = True
        Me.cmbZonaRiscaldata.Name = "cmbZonaRiscaldata"
        Me.cmbZonaRiscaldata.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelGeometria_Locale
        '
        resources.ApplyResources(Me.PanelGeometria_Locale, "PanelGeometria_Locale")
        Me.PanelGeometria_Locale.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali_LOCALE.SetColumnSpan(Me.PanelGeometria_Locale, 5)
        Me.PanelGeometria_Locale.Controls.Add(Me.pctDatiGeoLocale)
        Me.PanelGeometria_Locale.Controls.Add(Me._Label1_23)
        Me.PanelGeometria_Locale.Controls.Add(Me.Label16)
        Me.PanelGeometria_Locale.Controls.Add(Me.txtSupUtile_Locale)
        Me.PanelGeometria_Locale.Controls.Add(Me.Label25)
        Me.PanelGeometria_Locale.Controls.Add(Me.txtVNetto_Locale)
        Me.PanelGeometria_Locale.Controls.Add(Me._Label1_7)
        Me.PanelGeometria_Locale.Controls.Add(Me.txtHMediaNetta_Locale)
        Me.PanelGeometria_Locale.Name = "PanelGeometria_Locale"
        '
        'pctDatiGeoLocale
        '
        Me.pctDatiGeoLocale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctDatiGeoLocale, "pctDatiGeoLocale")
        Me.pctDatiGeoLocale.Name = "pctDatiGeoLocale"
        Me.pctDatiGeoLocale.TabStop = False
        '
        '_Label1_23
        '
        resources.ApplyResources(Me._Label1_23, "_Label1_23")
        Me._Label1_23.BackColor = System.Drawing.Color.White
        Me._Label1_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_23.Name = "_Label1_23"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtSupUtile_Locale
        '
        Me.txtSupUtile_Locale.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupUtile_Locale.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtSupUtile_Locale, "txtSupUtile_Locale")
        Me.txtSupUtile_Locale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupUtile_Locale.Name = "txtSupUtile_Locale"
        Me.txtSupUtile_Locale.TipDistanza = 6
        Me.txtSupUtile_Locale.TipVisibile = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'txtVNetto_Locale
        '
        Me.txtVNetto_Locale.BackColor = System.Drawing.SystemColors.Window
        Me.txtVNetto_Locale.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtVNetto_Locale, "txtVNetto_Locale")
        Me.txtVNetto_Locale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVNetto_Locale.Name = "txtVNetto_Locale"
        Me.txtVNetto_Locale.TipDistanza = 6
        Me.txtVNetto_Locale.TipVisibile = False
        '
        '_Label1_7
        '
        resources.ApplyResources(Me._Label1_7, "_Label1_7")
        Me._Label1_7.BackColor = System.Drawing.Color.White
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_7.Name = "_Label1_7"
        '
        'txtHMediaNetta_Locale
        '
        Me.txtHMediaNetta_Locale.BackColor = System.Drawing.SystemColors.Window
        Me.txtHMediaNetta_Locale.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHMediaNetta_Locale, "txtHMediaNetta_Locale")
        Me.txtHMediaNetta_Locale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHMediaNetta_Locale.Name = "txtHMediaNetta_Locale"
        Me.txtHMediaNetta_Locale.TipDistanza = 6
        Me.txtHMediaNetta_Locale.TipVisibile = False
        '
        'ExpandablePanel_LOCALE_Illuminazione
        '
        Me.ExpandablePanel_LOCALE_Illuminazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_Illuminazione.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_Illuminazione, "ExpandablePanel_LOCALE_Illuminazione")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_LOCALE_Illuminazione, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_LOCALE_Illuminazione.Expanded = False
        Me.ExpandablePanel_LOCALE_Illuminazione.ExpandedBounds = New System.Drawing.Rectangle(0, 54, 983, 287)
        Me.ExpandablePanel_LOCALE_Illuminazione.ExpandOnTitleClick = True
        Me.ExpandablePanel_LOCALE_Illuminazione.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_Illuminazione.Name = "ExpandablePanel_LOCALE_Illuminazione"
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.GradientAngle = 90
        '
        'Panel_LOCALE
        '
        resources.ApplyResources(Me.Panel_LOCALE, "Panel_LOCALE")
        Me.Panel_LOCALE.BackColor = System.Drawing.Color.White
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_ProfiliUso)
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_ProgettoEstivo)
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_ProgettoInvernale)
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_Illuminazione)
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_Ventilazione)
        Me.Panel_LOCALE.Controls.Add(Me.ExpandablePanel_LOCALE_DatiGenerali)
        Me.Panel_LOCALE.Name = "Panel_LOCALE"
        '
        'ExpandablePanel_LOCALE_ProfiliUso
        '
        Me.ExpandablePanel_LOCALE_ProfiliUso.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_LOCALE_ProfiliUso.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_LOCALE_ProfiliUso.Controls.Add(Me.panelProfiloUso)
        Me.ExpandablePanel_LOCALE_ProfiliUso.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_ProfiliUso, "ExpandablePanel_LOCALE_ProfiliUso")
        Me.ExpandablePanel_LOCALE_ProfiliUso.Expanded = False
        Me.ExpandablePanel_LOCALE_ProfiliUso.ExpandedBounds = New System.Drawing.Rectangle(0, 286, 830, 300)
        Me.ExpandablePanel_LOCALE_ProfiliUso.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_ProfiliUso.Name = "ExpandablePanel_LOCALE_ProfiliUso"
        Me.ExpandablePanel_LOCALE_ProfiliUso.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProfiliUso.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProfiliUso.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_ProfiliUso.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_LOCALE_ProfiliUso.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_ProfiliUso.TitleStyle.GradientAngle = 90
        '
        'panelProfiloUso
        '
        resources.ApplyResources(Me.panelProfiloUso, "panelProfiloUso")
        Me.panelProfiloUso.BackColor = System.Drawing.Color.White
        Me.panelProfiloUso.Controls.Add(Me.chkSchedulingDiLocale)
        Me.panelProfiloUso.Name = "panelProfiloUso"
        '
        'chkSchedulingDiLocale
        '
        resources.ApplyResources(Me.chkSchedulingDiLocale, "chkSchedulingDiLocale")
        Me.chkSchedulingDiLocale.Name = "chkSchedulingDiLocale"
        Me.chkSchedulingDiLocale.UseVisualStyleBackColor = True
        '
        'Panel_ZONA
        '
        resources.ApplyResources(Me.Panel_ZONA, "Panel_ZONA")
        Me.Panel_ZONA.BackColor = System.Drawing.Color.White
        Me.Panel_ZONA.Controls.Add(Me.PanelZonaCopiaVentilazioneDiZona)
        Me.Panel_ZONA.Controls.Add(Me.PanelZonaCopiaIlluminazione)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_ProgettoInvernale)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_UmDeum)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_Ventilazione)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_ACS)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_Servizi)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_Consip)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_CapacitàTermica)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanelZona_Schedule)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanelGeo)
        Me.Panel_ZONA.Controls.Add(Me.ExpandablePanel_ZONA_DatiGenerali)
        Me.Panel_ZONA.Name = "Panel_ZONA"
        '
        'PanelZonaCopiaVentilazioneDiZona
        '
        resources.ApplyResources(Me.PanelZonaCopiaVentilazioneDiZona, "PanelZonaCopiaVentilazioneDiZona")
        Me.PanelZonaCopiaVentilazioneDiZona.BackColor = System.Drawing.Color.White
        Me.PanelZonaCopiaVentilazioneDiZona.Controls.Add(Me.btnCopia_ZonaVentilazione)
        Me.PanelZonaCopiaVentilazioneDiZona.Name = "PanelZonaCopiaVentilazioneDiZona"
        '
        'btnCopia_ZonaVentilazione
        '
        Me.btnCopia_ZonaVentilazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ZonaVentilazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ZonaVentilazione, "btnCopia_ZonaVentilazione")
        Me.btnCopia_ZonaVentilazione.Name = "btnCopia_ZonaVentilazione"
        Me.btnCopia_ZonaVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ZonaVentilazione.Symbol = ChrW(61452)
        Me.btnCopia_ZonaVentilazione.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelZonaCopiaIlluminazione
        '
        resources.ApplyResources(Me.PanelZonaCopiaIlluminazione, "PanelZonaCopiaIlluminazione")
        Me.PanelZonaCopiaIlluminazione.BackColor = System.Drawing.Color.White
        Me.PanelZonaCopiaIlluminazione.Controls.Add(Me.btnCopia_ZonaIlluminazione)
        Me.PanelZonaCopiaIlluminazione.Name = "PanelZonaCopiaIlluminazione"
        '
        'btnCopia_ZonaIlluminazione
        '
        Me.btnCopia_ZonaIlluminazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_ZonaIlluminazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_ZonaIlluminazione, "btnCopia_ZonaIlluminazione")
        Me.btnCopia_ZonaIlluminazione.Name = "btnCopia_ZonaIlluminazione"
        Me.btnCopia_ZonaIlluminazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_ZonaIlluminazione.Symbol = ChrW(61452)
        Me.btnCopia_ZonaIlluminazione.SymbolColor = System.Drawing.Color.Gray
        '
        'ExpandablePanel_ZONA_Consip
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_Consip, "ExpandablePanel_ZONA_Consip")
        Me.ExpandablePanel_ZONA_Consip.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_ZONA_Consip.Controls.Add(Me.Panel_ZONA_Consip)
        Me.ExpandablePanel_ZONA_Consip.DisabledBackColor = System.Drawing.Color.Empty
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.ExpandablePanel_ZONA_Consip, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.ExpandablePanel_ZONA_Consip.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_Consip.Name = "ExpandablePanel_ZONA_Consip"
        Me.ExpandablePanel_ZONA_Consip.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Consip.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_Consip.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_Consip.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_Consip.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_Consip.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_Consip.TitleStyle.GradientAngle = 90
        '
        'Panel_ZONA_Consip
        '
        resources.ApplyResources(Me.Panel_ZONA_Consip, "Panel_ZONA_Consip")
        Me.Panel_ZONA_Consip.BackColor = System.Drawing.Color.White
        Me.Panel_ZONA_Consip.Controls.Add(Me.lbl2ngiorniConsip, 2, 2)
        Me.Panel_ZONA_Consip.Controls.Add(Me.txtngiorniConsip, 1, 2)
        Me.Panel_ZONA_Consip.Controls.Add(Me.lblngiorniConsip, 0, 2)
        Me.Panel_ZONA_Consip.Controls.Add(Me.lblStrutturaConsip, 0, 0)
        Me.Panel_ZONA_Consip.Controls.Add(Me.cmbStrutturaConsip, 1, 0)
        Me.Panel_ZONA_Consip.Controls.Add(Me.lblhsettConsip, 0, 1)
        Me.Panel_ZONA_Consip.Controls.Add(Me.txthsettConsip, 1, 1)
        Me.Panel_ZONA_Consip.Controls.Add(Me.lbl2hsettConsip, 2, 1)
        Me.Panel_ZONA_Consip.Name = "Panel_ZONA_Consip"
        '
        'lbl2ngiorniConsip
        '
        resources.ApplyResources(Me.lbl2ngiorniConsip, "lbl2ngiorniConsip")
        Me.lbl2ngiorniConsip.BackColor = System.Drawing.Color.White
        Me.lbl2ngiorniConsip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2ngiorniConsip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl2ngiorniConsip.Name = "lbl2ngiorniConsip"
        '
        'txtngiorniConsip
        '
        Me.txtngiorniConsip.AcceptsReturn = True
        resources.ApplyResources(Me.txtngiorniConsip, "txtngiorniConsip")
        Me.txtngiorniConsip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtngiorniConsip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtngiorniConsip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtngiorniConsip.Name = "txtngiorniConsip"
        Me.txtngiorniConsip.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtngiorniConsip.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtngiorniConsip.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtngiorniConsip.ValoreMaxValidazione = 0.0R
        Me.txtngiorniConsip.ValoreMinValidazione = 0.0R
        '
        'lblngiorniConsip
        '
        resources.ApplyResources(Me.lblngiorniConsip, "lblngiorniConsip")
        Me.lblngiorniConsip.BackColor = System.Drawing.Color.White
        Me.lblngiorniConsip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblngiorniConsip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblngiorniConsip.Name = "lblngiorniConsip"
        '
        'lblStrutturaConsip
        '
        resources.ApplyResources(Me.lblStrutturaConsip, "lblStrutturaConsip")
        Me.lblStrutturaConsip.BackColor = System.Drawing.Color.White
        Me.lblStrutturaConsip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStrutturaConsip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrutturaConsip.Name = "lblStrutturaConsip"
        '
        'cmbStrutturaConsip
        '
        resources.ApplyResources(Me.cmbStrutturaConsip, "cmbStrutturaConsip")
        Me.Panel_ZONA_Consip.SetColumnSpan(Me.cmbStrutturaConsip, 2)
        Me.cmbStrutturaConsip.DisplayMember = "Text"
        Me.cmbStrutturaConsip.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStrutturaConsip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStrutturaConsip.ForeColor = System.Drawing.Color.Black
        Me.cmbStrutturaConsip.FormattingEnabled = True
        Me.cmbStrutturaConsip.Name = "cmbStrutturaConsip"
        Me.cmbStrutturaConsip.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblhsettConsip
        '
        resources.ApplyResources(Me.lblhsettConsip, "lblhsettConsip")
        Me.lblhsettConsip.BackColor = System.Drawing.Color.White
        Me.lblhsettConsip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblhsettConsip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblhsettConsip.Name = "lblhsettConsip"
        '
        'txthsettConsip
        '
        Me.txthsettConsip.AcceptsReturn = True
        resources.ApplyResources(Me.txthsettConsip, "txthsettConsip")
        Me.txthsettConsip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txthsettConsip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txthsettConsip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txthsettConsip.Name = "txthsettConsip"
        Me.txthsettConsip.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txthsettConsip.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txthsettConsip.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txthsettConsip.ValoreMaxValidazione = 0.0R
        Me.txthsettConsip.ValoreMinValidazione = 0.0R
        '
        'lbl2hsettConsip
        '
        resources.ApplyResources(Me.lbl2hsettConsip, "lbl2hsettConsip")
        Me.lbl2hsettConsip.BackColor = System.Drawing.Color.White
        Me.lbl2hsettConsip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2hsettConsip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl2hsettConsip.Name = "lbl2hsettConsip"
        '
        'ExpandablePanelZona_Schedule
        '
        Me.ExpandablePanelZona_Schedule.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelZona_Schedule.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelZona_Schedule.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelZona_Schedule, "ExpandablePanelZona_Schedule")
        Me.ExpandablePanelZona_Schedule.Expanded = False
        Me.ExpandablePanelZona_Schedule.ExpandedBounds = New System.Drawing.Rectangle(0, 245, 1034, 300)
        Me.ExpandablePanelZona_Schedule.HideControlsWhenCollapsed = True
        Me.ExpandablePanelZona_Schedule.Name = "ExpandablePanelZona_Schedule"
        Me.ExpandablePanelZona_Schedule.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelZona_Schedule.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelZona_Schedule.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelZona_Schedule.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelZona_Schedule.Style.GradientAngle = 90
        Me.ExpandablePanelZona_Schedule.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelZona_Schedule.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelZona_Schedule.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelZona_Schedule.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelZona_Schedule.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelZona_Schedule.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelGeo
        '
        resources.ApplyResources(Me.ExpandablePanelGeo, "ExpandablePanelGeo")
        Me.ExpandablePanelGeo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelGeo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelGeo.Controls.Add(Me.PanelGeometria_Zona_msg)
        Me.ExpandablePanelGeo.Controls.Add(Me.PanelGeometria_Zona)
        Me.ExpandablePanelGeo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeo.Expanded = False
        Me.ExpandablePanelGeo.ExpandedBounds = New System.Drawing.Rectangle(0, 219, 1034, 182)
        Me.ExpandablePanelGeo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeo.Name = "ExpandablePanelGeo"
        Me.ExpandablePanelGeo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeo.Style.GradientAngle = 90
        Me.ExpandablePanelGeo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeo.TitleStyle.GradientAngle = 90
        '
        'PanelGeometria_Zona_msg
        '
        resources.ApplyResources(Me.PanelGeometria_Zona_msg, "PanelGeometria_Zona_msg")
        Me.PanelGeometria_Zona_msg.BackColor = System.Drawing.Color.White
        Me.PanelGeometria_Zona_msg.Controls.Add(Me.Label14)
        Me.PanelGeometria_Zona_msg.Name = "PanelGeometria_Zona_msg"
        '
        'ctrZONA_2013
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelNascosto)
        Me.Controls.Add(Me.Panel_ZONA)
        Me.Controls.Add(Me.Panel_LOCALE)
        Me.Name = "ctrZONA_2013"
        Me.PanelGeometria_Zona.ResumeLayout(False)
        Me.PanelGeometria_Zona.PerformLayout()
        Me.ExpandablePanel_ZONA_DatiGenerali.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_DatiGenerali.PerformLayout()
        CType(Me.tipClassificazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatiGenerali_ZONA.ResumeLayout(False)
        Me.PanelDatiGenerali_ZONA.PerformLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_ZONA_Servizi.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_Servizi.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelServizi_ZONA.ResumeLayout(False)
        Me.PanelServizi_ZONA.PerformLayout()
        CType(Me.GridUmDeum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripListaIlluminazione.ResumeLayout(False)
        Me.ToolStripListaIlluminazione.PerformLayout()
        Me.ExpandablePanel_ZONA_CapacitàTermica.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_CapacitàTermica.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.PanelCapacitàTermica_ZONA.ResumeLayout(False)
        Me.PanelCapacitàTermica_ZONA.PerformLayout()
        Me.PanelACS.ResumeLayout(False)
        Me.PanelACS.PerformLayout()
        Me.PanelCalcoloACS.ResumeLayout(False)
        Me.PanelggACS.ResumeLayout(False)
        Me.PanelggACS.PerformLayout()
        Me.GroupBoxACS_11300.ResumeLayout(False)
        Me.PanelNascosto.ResumeLayout(False)
        Me.PanelNascosto.PerformLayout()
        Me.ExpandablePanel_ZONA_UmDeum.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_UmDeum.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.PanelUmDeum_ZONA.ResumeLayout(False)
        Me.PanelUmDeum_ZONA.PerformLayout()
        Me.Panel_TestataGridUmDeum.ResumeLayout(False)
        Me.Panel_TestataGridUmDeum.PerformLayout()
        Me.ExpandablePanel_ZONA_ACS.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_ACS.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelACS_ZONA.ResumeLayout(False)
        Me.PanelACS_ZONA.PerformLayout()
        Me.PanelACS_ZONA_nonRes.ResumeLayout(False)
        CType(Me.Grid_TipoAttivita_ACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStripListaTipoAttivita_ACS.ResumeLayout(False)
        Me.ToolStripListaTipoAttivita_ACS.PerformLayout()
        Me.PanelACS_ZONA_Tutti.ResumeLayout(False)
        Me.PanelACS_ZONA_Tutti.PerformLayout()
        Me.PanelACS_ZONA_Docce.ResumeLayout(False)
        Me.PanelACS_ZONA_Docce.PerformLayout()
        Me.PanelACS_ZONA_Dinamico.ResumeLayout(False)
        Me.PanelACS_ZONA_Dinamico.PerformLayout()
        Me.PanelACS_ZONA_Mensile.ResumeLayout(False)
        Me.PanelACS_ZONA_Mensile.PerformLayout()
        CType(Me.tipWarningBoxACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_ZONA_Ventilazione.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_Ventilazione.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.PanelVentilazione_ZONA.ResumeLayout(False)
        Me.PanelVentilazione_ZONA.PerformLayout()
        CType(Me.tipN50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_ZONA_ProgettoInvernale.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_ProgettoInvernale.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.PanelProgettoInvernale_ZONA.ResumeLayout(False)
        Me.PanelProgettoInvernale_ZONA.PerformLayout()
        CType(Me.tipMassaEdificio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTipoCostruzione_ProgettoInvernale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipClasseSchermatura_ProgettoInvernale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipRipresa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_LOCALE_DatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali_LOCALE.ResumeLayout(False)
        Me.PanelDatiGenerali_LOCALE.PerformLayout()
        Me.PanelGeometria_Locale.ResumeLayout(False)
        Me.PanelGeometria_Locale.PerformLayout()
        CType(Me.pctDatiGeoLocale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_LOCALE.ResumeLayout(False)
        Me.ExpandablePanel_LOCALE_ProfiliUso.ResumeLayout(False)
        Me.ExpandablePanel_LOCALE_ProfiliUso.PerformLayout()
        Me.panelProfiloUso.ResumeLayout(False)
        Me.panelProfiloUso.PerformLayout()
        Me.Panel_ZONA.ResumeLayout(False)
        Me.Panel_ZONA.PerformLayout()
        Me.PanelZonaCopiaVentilazioneDiZona.ResumeLayout(False)
        Me.PanelZonaCopiaIlluminazione.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_Consip.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_Consip.PerformLayout()
        Me.Panel_ZONA_Consip.ResumeLayout(False)
        Me.Panel_ZONA_Consip.PerformLayout()
        Me.ExpandablePanelGeo.ResumeLayout(False)
        Me.ExpandablePanelGeo.PerformLayout()
        Me.PanelGeometria_Zona_msg.ResumeLayout(False)
        Me.PanelGeometria_Zona_msg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
