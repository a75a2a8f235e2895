Imports RensaTra.Controlli
Imports DevComponents.DotNetBar

Namespace Comune
Partial Class UcEditComune
    Inherits RensaTra.SearchAndEdit.EditControlBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor. 
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditComune))
        Me.TabControlMAIN = New System.Windows.Forms.TabControl()
        Me.TabPageAnagrafica = New System.Windows.Forms.TabPage()
        Me.ExpandablePanelDatiProgetto = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblProgetto = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelVento = New System.Windows.Forms.Panel()
        Me.btnZonaVento = New System.Windows.Forms.Button()
        Me.lblDirezioneVento = New System.Windows.Forms.Label()
        Me.lblVelocitaVento = New System.Windows.Forms.Label()
        Me.cmbDirezioneVento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtVelocitaVento = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblZonaVento = New System.Windows.Forms.Label()
        Me.cmbZonaVento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelT = New System.Windows.Forms.Panel()
        Me.lblTrif = New System.Windows.Forms.Label()
        Me.txtTrif = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTMax = New RensaTra.Controlli.LogicalTextBox()
        Me.txtDeltaTMax = New RensaTra.Controlli.LogicalTextBox()
        Me.lblDeltaTMax = New System.Windows.Forms.Label()
        Me.lblTMax = New System.Windows.Forms.Label()
        Me.ExpandablePanelAnagrafica = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblAnagrafica = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlItalia = New System.Windows.Forms.Panel()
        Me.chkItalia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pnlCoordDec = New System.Windows.Forms.Panel()
        Me.txtLat = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLon = New RensaTra.Controlli.LogicalTextBox()
        Me.lblLonDec = New System.Windows.Forms.Label()
        Me.lblLatDec = New System.Windows.Forms.Label()
        Me.pnlRegione = New System.Windows.Forms.Panel()
        Me.cmbRegione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblRegione = New System.Windows.Forms.Label()
        Me.lblProvincia = New System.Windows.Forms.Label()
        Me.cmbProvincia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctLogo = New RensaTra.Controlli.LogicalPictureBox()
        Me.pnlNazione = New System.Windows.Forms.Panel()
        Me.txtNazione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTimezone = New RensaTra.Controlli.LogicalTextBox()
        Me.lblTimezone = New System.Windows.Forms.Label()
        Me.lblNazione = New System.Windows.Forms.Label()
        Me.pnlComune = New System.Windows.Forms.Panel()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.pnlIstat = New System.Windows.Forms.Panel()
        Me.txtIstat = New RensaTra.Controlli.LogicalTextBox()
        Me.lblIstat = New System.Windows.Forms.Label()
        Me.lblCatCatastale = New System.Windows.Forms.Label()
        Me.txtCatCatastale = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCAP = New System.Windows.Forms.Label()
        Me.txtCAP = New RensaTra.Controlli.LogicalTextBox()
        Me.pnlZonaGeo = New System.Windows.Forms.Panel()
        Me.cmbZonaGeo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblZonaGeo = New System.Windows.Forms.Label()
        Me.pnlAltezza = New System.Windows.Forms.Panel()
        Me.txtAltezza = New RensaTra.Controlli.LogicalTextBox()
        Me.lblAltezza = New System.Windows.Forms.Label()
        Me.pnlCoord = New System.Windows.Forms.Panel()
        Me.lblCoord = New System.Windows.Forms.Label()
        Me.cmbCoord = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlCoordSess = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtLat_g = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLon_s = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLat_m = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLon_g = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLat_s = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLon_m = New RensaTra.Controlli.LogicalTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblLonSess = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblLatSess = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPageDatiClimaticiStandard = New System.Windows.Forms.TabPage()
        Me.ExpandablePanelMensili = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelDatiClimatici_Origine = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelDatiClimatici_Origine = New System.Windows.Forms.Panel()
        Me.PanelStazione = New System.Windows.Forms.Panel()
        Me.cmbStazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblStazione = New System.Windows.Forms.Label()
        Me.PanelPeriodoH = New System.Windows.Forms.Panel()
        Me.lblPeriodoDiRiscaldamento = New System.Windows.Forms.Label()
        Me.lblAl = New System.Windows.Forms.Label()
        Me.cmbZonaClimatica = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblZonaClimatica = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDal = New System.Windows.Forms.Label()
        Me.txtGradiGiorno = New RensaTra.Controlli.LogicalTextBox()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.lblGradiGiorno = New System.Windows.Forms.Label()
        Me.TabPageDatiClimaticiOrariStandard = New System.Windows.Forms.TabPage()
        Me.ExpandablePanelOrari = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tblOrari = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressOrari = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.TabPageDocumenti = New System.Windows.Forms.TabPage()
        Me.CtrDocs1 = New TERMOLOG.Archivi.ctrDocs()
        Me.TabPageImmagine = New System.Windows.Forms.TabPage()
        Me.pctImmagine = New RensaTra.Controlli.LogicalPictureBox()
        Me.TabControlMAIN.SuspendLayout()
        Me.TabPageAnagrafica.SuspendLayout()
        Me.ExpandablePanelDatiProgetto.SuspendLayout()
        Me.tblProgetto.SuspendLayout()
        Me.PanelVento.SuspendLayout()
        Me.PanelT.SuspendLayout()
        Me.ExpandablePanelAnagrafica.SuspendLayout()
        Me.tblAnagrafica.SuspendLayout()
        Me.pnlItalia.SuspendLayout()
        Me.pnlCoordDec.SuspendLayout()
        Me.pnlRegione.SuspendLayout()
        Me.pnlNazione.SuspendLayout()
        Me.pnlComune.SuspendLayout()
        Me.pnlIstat.SuspendLayout()
        Me.pnlZonaGeo.SuspendLayout()
        Me.pnlAltezza.SuspendLayout()
        Me.pnlCoord.SuspendLayout()
        Me.pnlCoordSess.SuspendLayout()
        Me.TabPageDatiClimaticiStandard.SuspendLayout()
        Me.ExpandablePanelDatiClimatici_Origine.SuspendLayout()
        Me.PanelDatiClimatici_Origine.SuspendLayout()
        Me.PanelStazione.SuspendLayout()
        Me.PanelPeriodoH.SuspendLayout()
        Me.TabPageDatiClimaticiOrariStandard.SuspendLayout()
        Me.ExpandablePanelOrari.SuspendLayout()
        Me.tblOrari.SuspendLayout()
        Me.TabPageDocumenti.SuspendLayout()
        Me.TabPageImmagine.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMAIN
        '
        Me.TabControlMAIN.AllowDrop = True
        Me.TabControlMAIN.Controls.Add(Me.TabPageAnagrafica)
        Me.TabControlMAIN.Controls.Add(Me.TabPageDatiClimaticiStandard)
        Me.TabControlMAIN.Controls.Add(Me.TabPageDatiClimaticiOrariStandard)
        Me.TabControlMAIN.Controls.Add(Me.TabPageDocumenti)
        Me.TabControlMAIN.Controls.Add(Me.TabPageImmagine)
        resources.ApplyResources(Me.TabControlMAIN, "TabControlMAIN")
        Me.TabControlMAIN.Name = "TabControlMAIN"
        Me.TabControlMAIN.SelectedIndex = 0
        '
        'TabPageAnagrafica
        '
        Me.TabPageAnagrafica.AllowDrop = True
        Me.TabPageAnagrafica.BackColor = System.Drawing.Color.White
        Me.TabPageAnagrafica.Controls.Add(Me.ExpandablePanelDatiProgetto)
        Me.TabPageAnagrafica.Controls.Add(Me.ExpandablePanelAnagrafica)
        resources.ApplyResources(Me.TabPageAnagrafica, "TabPageAnagrafica")
        Me.TabPageAnagrafica.Name = "TabPageAnagrafica"
        '
        'ExpandablePanelDatiProgetto
        '
        resources.ApplyResources(Me.ExpandablePanelDatiProgetto, "ExpandablePanelDatiProgetto")
        Me.ExpandablePanelDatiProgetto.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiProgetto.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDatiProgetto.Controls.Add(Me.tblProgetto)
        Me.ExpandablePanelDatiProgetto.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDatiProgetto.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDatiProgetto.Name = "ExpandablePanelDatiProgetto"
        Me.ExpandablePanelDatiProgetto.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiProgetto.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiProgetto.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDatiProgetto.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDatiProgetto.Style.GradientAngle = 90
        Me.ExpandablePanelDatiProgetto.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiProgetto.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiProgetto.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDatiProgetto.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDatiProgetto.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDatiProgetto.TitleStyle.GradientAngle = 90
        '
        'tblProgetto
        '
        resources.ApplyResources(Me.tblProgetto, "tblProgetto")
        Me.tblProgetto.BackColor = System.Drawing.Color.White
        Me.tblProgetto.Controls.Add(Me.PanelVento, 1, 0)
        Me.tblProgetto.Controls.Add(Me.PanelT, 0, 0)
        Me.tblProgetto.Name = "tblProgetto"
        '
        'PanelVento
        '
        resources.ApplyResources(Me.PanelVento, "PanelVento")
        Me.PanelVento.Controls.Add(Me.btnZonaVento)
        Me.PanelVento.Controls.Add(Me.lblDirezioneVento)
        Me.PanelVento.Controls.Add(Me.lblVelocitaVento)
        Me.PanelVento.Controls.Add(Me.cmbDirezioneVento)
        Me.PanelVento.Controls.Add(Me.txtVelocitaVento)
        Me.PanelVento.Controls.Add(Me.Label3)
        Me.PanelVento.Controls.Add(Me.lblZonaVento)
        Me.PanelVento.Controls.Add(Me.cmbZonaVento)
        Me.PanelVento.Name = "PanelVento"
        '
        'btnZonaVento
        '
        Me.btnZonaVento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnZonaVento, "btnZonaVento")
        Me.btnZonaVento.Name = "btnZonaVento"
        Me.btnZonaVento.UseVisualStyleBackColor = True
        '
        'lblDirezioneVento
        '
        resources.ApplyResources(Me.lblDirezioneVento, "lblDirezioneVento")
        Me.lblDirezioneVento.Name = "lblDirezioneVento"
        '
        'lblVelocitaVento
        '
        resources.ApplyResources(Me.lblVelocitaVento, "lblVelocitaVento")
        Me.lblVelocitaVento.Name = "lblVelocitaVento"
        '
        'cmbDirezioneVento
        '
        Me.cmbDirezioneVento.DisplayMember = "Text"
        Me.cmbDirezioneVento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezioneVento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirezioneVento.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezioneVento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDirezioneVento, "cmbDirezioneVento")
        Me.cmbDirezioneVento.Name = "cmbDirezioneVento"
        Me.cmbDirezioneVento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtVelocitaVento
        '
        Me.txtVelocitaVento.AutoValidazione = True
        Me.txtVelocitaVento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtVelocitaVento, "txtVelocitaVento")
        Me.txtVelocitaVento.IsRequired = True
        Me.txtVelocitaVento.Name = "txtVelocitaVento"
        Me.txtVelocitaVento.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoEuropeo
        Me.txtVelocitaVento.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtVelocitaVento.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtVelocitaVento.ValoreMaxValidazione = 10000R
        Me.txtVelocitaVento.ValoreMinValidazione = 0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblZonaVento
        '
        resources.ApplyResources(Me.lblZonaVento, "lblZonaVento")
        Me.lblZonaVento.Name = "lblZonaVento"
        '
        'cmbZonaVento
        '
        Me.cmbZonaVento.DisplayMember = "Text"
        Me.cmbZonaVento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaVento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaVento.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaVento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZonaVento, "cmbZonaVento")
        Me.cmbZonaVento.Name = "cmbZonaVento"
        Me.cmbZonaVento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelT
        '
        resources.ApplyResources(Me.PanelT, "PanelT")
        Me.PanelT.Controls.Add(Me.lblTrif)
        Me.PanelT.Controls.Add(Me.txtTrif)
        Me.PanelT.Controls.Add(Me.Label11)
        Me.PanelT.Controls.Add(Me.Label2)
        Me.PanelT.Controls.Add(Me.Label13)
        Me.PanelT.Controls.Add(Me.txtTMax)
        Me.PanelT.Controls.Add(Me.txtDeltaTMax)
        Me.PanelT.Controls.Add(Me.lblDeltaTMax)
        Me.PanelT.Controls.Add(Me.lblTMax)
        Me.PanelT.Name = "PanelT"
        '
        'lblTrif
        '
        resources.ApplyResources(Me.lblTrif, "lblTrif")
        Me.lblTrif.Name = "lblTrif"
        '
        'txtTrif
        '
        Me.txtTrif.AutoValidazione = True
        Me.txtTrif.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTrif.IsRequired = True
        resources.ApplyResources(Me.txtTrif, "txtTrif")
        Me.txtTrif.Name = "txtTrif"
        Me.txtTrif.NumeroDecimali = 1
        Me.txtTrif.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoEuropeo
        Me.txtTrif.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtTrif.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtTrif.ValoreMaxValidazione = 1000R
        Me.txtTrif.ValoreMinValidazione = -1000R
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtTMax
        '
        Me.txtTMax.AutoValidazione = True
        Me.txtTMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTMax.IsRequired = True
        resources.ApplyResources(Me.txtTMax, "txtTMax")
        Me.txtTMax.Name = "txtTMax"
        Me.txtTMax.NumeroDecimali = 1
        Me.txtTMax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoEuropeo
        Me.txtTMax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtTMax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtTMax.ValoreMaxValidazione = 1000R
        Me.txtTMax.ValoreMinValidazione = 0R
        '
        'txtDeltaTMax
        '
        Me.txtDeltaTMax.AutoValidazione = True
        Me.txtDeltaTMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDeltaTMax.IsRequired = True
        resources.ApplyResources(Me.txtDeltaTMax, "txtDeltaTMax")
        Me.txtDeltaTMax.Name = "txtDeltaTMax"
        Me.txtDeltaTMax.NumeroDecimali = 1
        Me.txtDeltaTMax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PositivoEuropeo
        Me.txtDeltaTMax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtDeltaTMax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtDeltaTMax.ValoreMaxValidazione = 1000R
        Me.txtDeltaTMax.ValoreMinValidazione = 0R
        '
        'lblDeltaTMax
        '
        resources.ApplyResources(Me.lblDeltaTMax, "lblDeltaTMax")
        Me.lblDeltaTMax.Name = "lblDeltaTMax"
        '
        'lblTMax
        '
        resources.ApplyResources(Me.lblTMax, "lblTMax")
        Me.lblTMax.Name = "lblTMax"
        '
        'ExpandablePanelAnagrafica
        '
        resources.ApplyResources(Me.ExpandablePanelAnagrafica, "ExpandablePanelAnagrafica")
        Me.ExpandablePanelAnagrafica.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAnagrafica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAnagrafica.Controls.Add(Me.tblAnagrafica)
        Me.ExpandablePanelAnagrafica.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAnagrafica.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAnagrafica.Name = "ExpandablePanelAnagrafica"
        Me.ExpandablePanelAnagrafica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnagrafica.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnagrafica.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAnagrafica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAnagrafica.Style.GradientAngle = 90
        Me.ExpandablePanelAnagrafica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnagrafica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnagrafica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAnagrafica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAnagrafica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAnagrafica.TitleStyle.GradientAngle = 90
        '
        'tblAnagrafica
        '
        resources.ApplyResources(Me.tblAnagrafica, "tblAnagrafica")
        Me.tblAnagrafica.BackColor = System.Drawing.Color.White
        Me.tblAnagrafica.Controls.Add(Me.pnlItalia, 0, 0)
        Me.tblAnagrafica.Controls.Add(Me.pnlCoordDec, 0, 9)
        Me.tblAnagrafica.Controls.Add(Me.pnlRegione, 0, 3)
        Me.tblAnagrafica.Controls.Add(Me.pctLogo, 1, 0)
        Me.tblAnagrafica.Controls.Add(Me.pnlNazione, 0, 1)
        Me.tblAnagrafica.Controls.Add(Me.pnlComune, 0, 2)
        Me.tblAnagrafica.Controls.Add(Me.pnlIstat, 0, 4)
        Me.tblAnagrafica.Controls.Add(Me.pnlZonaGeo, 0, 5)
        Me.tblAnagrafica.Controls.Add(Me.pnlAltezza, 0, 6)
        Me.tblAnagrafica.Controls.Add(Me.pnlCoord, 0, 7)
        Me.tblAnagrafica.Controls.Add(Me.pnlCoordSess, 0, 8)
        Me.tblAnagrafica.Name = "tblAnagrafica"
        '
        'pnlItalia
        '
        resources.ApplyResources(Me.pnlItalia, "pnlItalia")
        Me.pnlItalia.Controls.Add(Me.chkItalia)
        Me.pnlItalia.Name = "pnlItalia"
        '
        'chkItalia
        '
        resources.ApplyResources(Me.chkItalia, "chkItalia")
        Me.chkItalia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkItalia.FocusCuesEnabled = False
        Me.chkItalia.Name = "chkItalia"
        Me.chkItalia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlCoordDec
        '
        resources.ApplyResources(Me.pnlCoordDec, "pnlCoordDec")
        Me.pnlCoordDec.Controls.Add(Me.txtLat)
        Me.pnlCoordDec.Controls.Add(Me.txtLon)
        Me.pnlCoordDec.Controls.Add(Me.lblLonDec)
        Me.pnlCoordDec.Controls.Add(Me.lblLatDec)
        Me.pnlCoordDec.Name = "pnlCoordDec"
        '
        'txtLat
        '
        Me.txtLat.AutoValidazione = True
        Me.txtLat.BackColor = System.Drawing.SystemColors.Window
        Me.txtLat.IsRequired = True
        resources.ApplyResources(Me.txtLat, "txtLat")
        Me.txtLat.Name = "txtLat"
        Me.txtLat.NumeroDecimali = 0
        Me.txtLat.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLat.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtLat.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLat.ValoreMaxValidazione = 90.0R
        Me.txtLat.ValoreMinValidazione = -90.0R
        '
        'txtLon
        '
        Me.txtLon.AutoValidazione = True
        Me.txtLon.BackColor = System.Drawing.SystemColors.Window
        Me.txtLon.IsRequired = True
        resources.ApplyResources(Me.txtLon, "txtLon")
        Me.txtLon.Name = "txtLon"
        Me.txtLon.NumeroDecimali = 0
        Me.txtLon.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLon.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtLon.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLon.ValoreMaxValidazione = 180.0R
        Me.txtLon.ValoreMinValidazione = -180.0R
        '
        'lblLonDec
        '
        resources.ApplyResources(Me.lblLonDec, "lblLonDec")
        Me.lblLonDec.Name = "lblLonDec"
        '
        'lblLatDec
        '
        resources.ApplyResources(Me.lblLatDec, "lblLatDec")
        Me.lblLatDec.Name = "lblLatDec"
        '
        'pnlRegione
        '
        resources.ApplyResources(Me.pnlRegione, "pnlRegione")
        Me.pnlRegione.Controls.Add(Me.cmbRegione)
        Me.pnlRegione.Controls.Add(Me.lblRegione)
        Me.pnlRegione.Controls.Add(Me.lblProvincia)
        Me.pnlRegione.Controls.Add(Me.cmbProvincia)
        Me.pnlRegione.Name = "pnlRegione"
        '
        'cmbRegione
        '
        Me.cmbRegione.DisplayMember = "Text"
        Me.cmbRegione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegione.ForeColor = System.Drawing.Color.Black
        Me.cmbRegione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRegione, "cmbRegione")
        Me.cmbRegione.Name = "cmbRegione"
        Me.cmbRegione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblRegione
        '
        resources.ApplyResources(Me.lblRegione, "lblRegione")
        Me.lblRegione.Name = "lblRegione"
        '
        'lblProvincia
        '
        resources.ApplyResources(Me.lblProvincia, "lblProvincia")
        Me.lblProvincia.Name = "lblProvincia"
        '
        'cmbProvincia
        '
        Me.cmbProvincia.DisplayMember = "Text"
        Me.cmbProvincia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProvincia.ForeColor = System.Drawing.Color.Black
        Me.cmbProvincia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbProvincia, "cmbProvincia")
        Me.cmbProvincia.Name = "cmbProvincia"
        Me.cmbProvincia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pctLogo
        '
        resources.ApplyResources(Me.pctLogo, "pctLogo")
        Me.pctLogo.BackColor = System.Drawing.Color.White
        Me.pctLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctLogo.Name = "pctLogo"
        Me.tblAnagrafica.SetRowSpan(Me.pctLogo, 10)
        '
        'pnlNazione
        '
        resources.ApplyResources(Me.pnlNazione, "pnlNazione")
        Me.pnlNazione.Controls.Add(Me.txtNazione)
        Me.pnlNazione.Controls.Add(Me.txtTimezone)
        Me.pnlNazione.Controls.Add(Me.lblTimezone)
        Me.pnlNazione.Controls.Add(Me.lblNazione)
        Me.pnlNazione.Name = "pnlNazione"
        '
        'txtNazione
        '
        Me.txtNazione.Border.Class = "TextBoxBorder"
        Me.txtNazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNazione, "txtNazione")
        Me.txtNazione.Name = "txtNazione"
        Me.txtNazione.PreventEnterBeep = True
        Me.txtNazione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        '
        'txtTimezone
        '
        Me.txtTimezone.AutoValidazione = True
        Me.txtTimezone.IsRequired = True
        resources.ApplyResources(Me.txtTimezone, "txtTimezone")
        Me.txtTimezone.Name = "txtTimezone"
        Me.txtTimezone.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtTimezone.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtTimezone.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtTimezone.ValoreMaxValidazione = 13.0R
        Me.txtTimezone.ValoreMinValidazione = -13.0R
        '
        'lblTimezone
        '
        resources.ApplyResources(Me.lblTimezone, "lblTimezone")
        Me.lblTimezone.Name = "lblTimezone"
        '
        'lblNazione
        '
        resources.ApplyResources(Me.lblNazione, "lblNazione")
        Me.lblNazione.Name = "lblNazione"
        '
        'pnlComune
        '
        resources.ApplyResources(Me.pnlComune, "pnlComune")
        Me.pnlComune.Controls.Add(Me.txtComune)
        Me.pnlComune.Controls.Add(Me.lblComune)
        Me.pnlComune.Name = "pnlComune"
        '
        'txtComune
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        '
        'lblComune
        '
        resources.ApplyResources(Me.lblComune, "lblComune")
        Me.lblComune.Name = "lblComune"
        '
        'pnlIstat
        '
        resources.ApplyResources(Me.pnlIstat, "pnlIstat")
        Me.pnlIstat.Controls.Add(Me.txtIstat)
        Me.pnlIstat.Controls.Add(Me.lblIstat)
        Me.pnlIstat.Controls.Add(Me.lblCatCatastale)
        Me.pnlIstat.Controls.Add(Me.txtCatCatastale)
        Me.pnlIstat.Controls.Add(Me.lblCAP)
        Me.pnlIstat.Controls.Add(Me.txtCAP)
        Me.pnlIstat.Name = "pnlIstat"
        '
        'txtIstat
        '
        Me.txtIstat.AutoValidazione = True
        Me.txtIstat.IsRequired = True
        resources.ApplyResources(Me.txtIstat, "txtIstat")
        Me.txtIstat.Name = "txtIstat"
        Me.txtIstat.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NoNumerico
        Me.txtIstat.TestoPersonalizzato = "0123456789"
        Me.txtIstat.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtIstat.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloTesto
        Me.txtIstat.ValoreMaxValidazione = 0R
        Me.txtIstat.ValoreMinValidazione = 0R
        '
        'lblIstat
        '
        resources.ApplyResources(Me.lblIstat, "lblIstat")
        Me.lblIstat.Name = "lblIstat"
        '
        'lblCatCatastale
        '
        resources.ApplyResources(Me.lblCatCatastale, "lblCatCatastale")
        Me.lblCatCatastale.Name = "lblCatCatastale"
        '
        'txtCatCatastale
        '
        Me.txtCatCatastale.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtCatCatastale, "txtCatCatastale")
        Me.txtCatCatastale.Name = "txtCatCatastale"
        Me.txtCatCatastale.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NoNumerico
        Me.txtCatCatastale.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtCatCatastale.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.ConEccezioni
        Me.txtCatCatastale.ValoreMaxValidazione = 0R
        Me.txtCatCatastale.ValoreMinValidazione = 0R
        '
        'lblCAP
        '
        resources.ApplyResources(Me.lblCAP, "lblCAP")
        Me.lblCAP.Name = "lblCAP"
        '
        'txtCAP
        '
        Me.txtCAP.AutoValidazione = True
        Me.txtCAP.IsRequired = True
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NoNumerico
        Me.txtCAP.TestoPersonalizzato = "0123456789"
        Me.txtCAP.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtCAP.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloTesto
        Me.txtCAP.ValoreMaxValidazione = 0R
        Me.txtCAP.ValoreMinValidazione = 0R
        '
        'pnlZonaGeo
        '
        resources.ApplyResources(Me.pnlZonaGeo, "pnlZonaGeo")
        Me.pnlZonaGeo.Controls.Add(Me.cmbZonaGeo)
        Me.pnlZonaGeo.Controls.Add(Me.lblZonaGeo)
        Me.pnlZonaGeo.Name = "pnlZonaGeo"
        '
        'cmbZonaGeo
        '
        Me.cmbZonaGeo.DisplayMember = "Text"
        Me.cmbZonaGeo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaGeo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaGeo.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaGeo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZonaGeo, "cmbZonaGeo")
        Me.cmbZonaGeo.Name = "cmbZonaGeo"
        Me.cmbZonaGeo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblZonaGeo
        '
        resources.ApplyResources(Me.lblZonaGeo, "lblZonaGeo")
        Me.lblZonaGeo.Name = "lblZonaGeo"
        '
        'pnlAltezza
        '
        resources.ApplyResources(Me.pnlAltezza, "pnlAltezza")
        Me.pnlAltezza.Controls.Add(Me.txtAltezza)
        Me.pnlAltezza.Controls.Add(Me.lblAltezza)
        Me.pnlAltezza.Name = "pnlAltezza"
        '
        'txtAltezza
        '
        Me.txtAltezza.AutoValidazione = True
        Me.txtAltezza.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezza.IsRequired = True
        resources.ApplyResources(Me.txtAltezza, "txtAltezza")
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.NumeroDecimali = 0
        Me.txtAltezza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAltezza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtAltezza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtAltezza.ValoreMaxValidazione = 8000.0R
        Me.txtAltezza.ValoreMinValidazione = 0R
        '
        'lblAltezza
        '
        resources.ApplyResources(Me.lblAltezza, "lblAltezza")
        Me.lblAltezza.Name = "lblAltezza"
        '
        'pnlCoord
        '
        resources.ApplyResources(Me.pnlCoord, "pnlCoord")
        Me.pnlCoord.Controls.Add(Me.lblCoord)
        Me.pnlCoord.Controls.Add(Me.cmbCoord)
        Me.pnlCoord.Name = "pnlCoord"
        '
        'lblCoord
        '
        resources.ApplyResources(Me.lblCoord, "lblCoord")
        Me.lblCoord.Name = "lblCoord"
        '
        'cmbCoord
        '
        Me.cmbCoord.DisplayMember = "Text"
        Me.cmbCoord.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCoord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCoord.ForeColor = System.Drawing.Color.Black
        Me.cmbCoord.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCoord, "cmbCoord")
        Me.cmbCoord.Name = "cmbCoord"
        Me.cmbCoord.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlCoordSess
        '
        resources.ApplyResources(Me.pnlCoordSess, "pnlCoordSess")
        Me.pnlCoordSess.Controls.Add(Me.Label55)
        Me.pnlCoordSess.Controls.Add(Me.txtLat_g)
        Me.pnlCoordSess.Controls.Add(Me.txtLon_s)
        Me.pnlCoordSess.Controls.Add(Me.txtLat_m)
        Me.pnlCoordSess.Controls.Add(Me.Label5)
        Me.pnlCoordSess.Controls.Add(Me.txtLon_g)
        Me.pnlCoordSess.Controls.Add(Me.txtLat_s)
        Me.pnlCoordSess.Controls.Add(Me.txtLon_m)
        Me.pnlCoordSess.Controls.Add(Me.Label33)
        Me.pnlCoordSess.Controls.Add(Me.lblLonSess)
        Me.pnlCoordSess.Controls.Add(Me.Label34)
        Me.pnlCoordSess.Controls.Add(Me.Label32)
        Me.pnlCoordSess.Controls.Add(Me.lblLatSess)
        Me.pnlCoordSess.Controls.Add(Me.Label31)
        Me.pnlCoordSess.Name = "pnlCoordSess"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtLat_g
        '
        Me.txtLat_g.AutoValidazione = True
        Me.txtLat_g.BackColor = System.Drawing.SystemColors.Window
        Me.txtLat_g.IsRequired = True
        resources.ApplyResources(Me.txtLat_g, "txtLat_g")
        Me.txtLat_g.Name = "txtLat_g"
        Me.txtLat_g.NumeroDecimali = 0
        Me.txtLat_g.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLat_g.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtLat_g.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLat_g.ValoreMaxValidazione = 90.0R
        Me.txtLat_g.ValoreMinValidazione = -90.0R
        '
        'txtLon_s
        '
        Me.txtLon_s.AutoValidazione = True
        Me.txtLon_s.BackColor = System.Drawing.SystemColors.Window
        Me.txtLon_s.IsRequired = True
        resources.ApplyResources(Me.txtLon_s, "txtLon_s")
        Me.txtLon_s.Name = "txtLon_s"
        Me.txtLon_s.NumeroDecimali = 0
        Me.txtLon_s.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLon_s.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtLon_s.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLon_s.ValoreMaxValidazione = 60.0R
        Me.txtLon_s.ValoreMinValidazione = 0R
        '
        'txtLat_m
        '
        Me.txtLat_m.AutoValidazione = True
        Me.txtLat_m.BackColor = System.Drawing.SystemColors.Window
        Me.txtLat_m.IsRequired = True
        resources.ApplyResources(Me.txtLat_m, "txtLat_m")
        Me.txtLat_m.Name = "txtLat_m"
        Me.txtLat_m.NumeroDecimali = 0
        Me.txtLat_m.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLat_m.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtLat_m.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLat_m.ValoreMaxValidazione = 60.0R
        Me.txtLat_m.ValoreMinValidazione = 0R
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtLon_g
        '
        Me.txtLon_g.AutoValidazione = True
        Me.txtLon_g.BackColor = System.Drawing.SystemColors.Window
        Me.txtLon_g.IsRequired = True
        resources.ApplyResources(Me.txtLon_g, "txtLon_g")
        Me.txtLon_g.Name = "txtLon_g"
        Me.txtLon_g.NumeroDecimali = 0
        Me.txtLon_g.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLon_g.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtLon_g.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLon_g.ValoreMaxValidazione = 180.0R
        Me.txtLon_g.ValoreMinValidazione = -180.0R
        '
        'txtLat_s
        '
        Me.txtLat_s.AutoValidazione = True
        Me.txtLat_s.BackColor = System.Drawing.SystemColors.Window
        Me.txtLat_s.IsRequired = True
        resources.ApplyResources(Me.txtLat_s, "txtLat_s")
        Me.txtLat_s.Name = "txtLat_s"
        Me.txtLat_s.NumeroDecimali = 0
        Me.txtLat_s.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLat_s.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtLat_s.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLat_s.ValoreMaxValidazione = 60.0R
        Me.txtLat_s.ValoreMinValidazione = 0R
        '
        'txtLon_m
        '
        Me.txtLon_m.AutoValidazione = True
        Me.txtLon_m.BackColor = System.Drawing.SystemColors.Window
        Me.txtLon_m.IsRequired = True
        resources.ApplyResources(Me.txtLon_m, "txtLon_m")
        Me.txtLon_m.Name = "txtLon_m"
        Me.txtLon_m.NumeroDecimali = 0
        Me.txtLon_m.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLon_m.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRound
        Me.txtLon_m.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtLon_m.ValoreMaxValidazione = 60.0R
        Me.txtLon_m.ValoreMinValidazione = 0R
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'lblLonSess
        '
        resources.ApplyResources(Me.lblLonSess, "lblLonSess")
        Me.lblLonSess.Name = "lblLonSess"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'lblLatSess
        '
        resources.ApplyResources(Me.lblLatSess, "lblLatSess")
        Me.lblLatSess.Name = "lblLatSess"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'TabPageDatiClimaticiStandard
        '
        Me.TabPageDatiClimaticiStandard.BackColor = System.Drawing.Color.White
        Me.TabPageDatiClimaticiStandard.Controls.Add(Me.ExpandablePanelMensili)
        Me.TabPageDatiClimaticiStandard.Controls.Add(Me.ExpandablePanelDatiClimatici_Origine)
        resources.ApplyResources(Me.TabPageDatiClimaticiStandard, "TabPageDatiClimaticiStandard")
        Me.TabPageDatiClimaticiStandard.Name = "TabPageDatiClimaticiStandard"
        '
        'ExpandablePanelMensili
        '
        Me.ExpandablePanelMensili.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelMensili.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelMensili.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelMensili, "ExpandablePanelMensili")
        Me.ExpandablePanelMensili.HideControlsWhenCollapsed = True
        Me.ExpandablePanelMensili.Name = "ExpandablePanelMensili"
        Me.ExpandablePanelMensili.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMensili.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMensili.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelMensili.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelMensili.Style.GradientAngle = 90
        Me.ExpandablePanelMensili.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMensili.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMensili.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelMensili.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelMensili.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelMensili.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelDatiClimatici_Origine
        '
        resources.ApplyResources(Me.ExpandablePanelDatiClimatici_Origine, "ExpandablePanelDatiClimatici_Origine")
        Me.ExpandablePanelDatiClimatici_Origine.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiClimatici_Origine.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDatiClimatici_Origine.Controls.Add(Me.PanelDatiClimatici_Origine)
        Me.ExpandablePanelDatiClimatici_Origine.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDatiClimatici_Origine.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDatiClimatici_Origine.Name = "ExpandablePanelDatiClimatici_Origine"
        Me.ExpandablePanelDatiClimatici_Origine.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiClimatici_Origine.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiClimatici_Origine.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDatiClimatici_Origine.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDatiClimatici_Origine.Style.GradientAngle = 90
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDatiClimatici_Origine.TitleStyle.GradientAngle = 90
        '
        'PanelDatiClimatici_Origine
        '
        resources.ApplyResources(Me.PanelDatiClimatici_Origine, "PanelDatiClimatici_Origine")
        Me.PanelDatiClimatici_Origine.BackColor = System.Drawing.Color.White
        Me.PanelDatiClimatici_Origine.Controls.Add(Me.PanelStazione)
        Me.PanelDatiClimatici_Origine.Controls.Add(Me.PanelPeriodoH)
        Me.PanelDatiClimatici_Origine.Name = "PanelDatiClimatici_Origine"
        '
        'PanelStazione
        '
        resources.ApplyResources(Me.PanelStazione, "PanelStazione")
        Me.PanelStazione.BackColor = System.Drawing.Color.White
        Me.PanelStazione.Controls.Add(Me.cmbStazione)
        Me.PanelStazione.Controls.Add(Me.lblStazione)
        Me.PanelStazione.Name = "PanelStazione"
        '
        'cmbStazione
        '
        Me.cmbStazione.DisplayMember = "Text"
        Me.cmbStazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStazione.ForeColor = System.Drawing.Color.Black
        Me.cmbStazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStazione, "cmbStazione")
        Me.cmbStazione.Name = "cmbStazione"
        Me.cmbStazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblStazione
        '
        resources.ApplyResources(Me.lblStazione, "lblStazione")
        Me.lblStazione.Name = "lblStazione"
        '
        'PanelPeriodoH
        '
        resources.ApplyResources(Me.PanelPeriodoH, "PanelPeriodoH")
        Me.PanelPeriodoH.BackColor = System.Drawing.Color.White
        Me.PanelPeriodoH.Controls.Add(Me.lblPeriodoDiRiscaldamento)
        Me.PanelPeriodoH.Controls.Add(Me.lblAl)
        Me.PanelPeriodoH.Controls.Add(Me.cmbZonaClimatica)
        Me.PanelPeriodoH.Controls.Add(Me.lblZonaClimatica)
        Me.PanelPeriodoH.Controls.Add(Me.Label9)
        Me.PanelPeriodoH.Controls.Add(Me.lblDal)
        Me.PanelPeriodoH.Controls.Add(Me.txtGradiGiorno)
        Me.PanelPeriodoH.Controls.Add(Me.lblPeriodo)
        Me.PanelPeriodoH.Controls.Add(Me.lblGradiGiorno)
        Me.PanelPeriodoH.Name = "PanelPeriodoH"
        '
        'lblPeriodoDiRiscaldamento
        '
        resources.ApplyResources(Me.lblPeriodoDiRiscaldamento, "lblPeriodoDiRiscaldamento")
        Me.lblPeriodoDiRiscaldamento.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodoDiRiscaldamento.Name = "lblPeriodoDiRiscaldamento"
        '
        'lblAl
        '
        Me.lblAl.BackColor = System.Drawing.Color.DarkGray
        Me.lblAl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblAl, "lblAl")
        Me.lblAl.ForeColor = System.Drawing.Color.White
        Me.lblAl.Name = "lblAl"
        '
        'cmbZonaClimatica
        '
        Me.cmbZonaClimatica.DisplayMember = "Text"
        Me.cmbZonaClimatica.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaClimatica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaClimatica.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaClimatica.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZonaClimatica, "cmbZonaClimatica")
        Me.cmbZonaClimatica.Name = "cmbZonaClimatica"
        Me.cmbZonaClimatica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblZonaClimatica
        '
        resources.ApplyResources(Me.lblZonaClimatica, "lblZonaClimatica")
        Me.lblZonaClimatica.Name = "lblZonaClimatica"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'lblDal
        '
        Me.lblDal.BackColor = System.Drawing.Color.DarkGray
        Me.lblDal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblDal, "lblDal")
        Me.lblDal.ForeColor = System.Drawing.Color.White
        Me.lblDal.Name = "lblDal"
        '
        'txtGradiGiorno
        '
        Me.txtGradiGiorno.AutoValidazione = True
        Me.txtGradiGiorno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGradiGiorno.IsRequired = True
        resources.ApplyResources(Me.txtGradiGiorno, "txtGradiGiorno")
        Me.txtGradiGiorno.Name = "txtGradiGiorno"
        Me.txtGradiGiorno.NumeroDecimali = 0
        Me.txtGradiGiorno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtGradiGiorno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.RoundAwayFromZero
        Me.txtGradiGiorno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Tutti
        Me.txtGradiGiorno.ValoreMaxValidazione = 32767.0R
        Me.txtGradiGiorno.ValoreMinValidazione = 0R
        '
        'lblPeriodo
        '
        resources.ApplyResources(Me.lblPeriodo, "lblPeriodo")
        Me.lblPeriodo.ForeColor = System.Drawing.Color.Black
        Me.lblPeriodo.Name = "lblPeriodo"
        '
        'lblGradiGiorno
        '
        resources.ApplyResources(Me.lblGradiGiorno, "lblGradiGiorno")
        Me.lblGradiGiorno.Name = "lblGradiGiorno"
        '
        'TabPageDatiClimaticiOrariStandard
        '
        Me.TabPageDatiClimaticiOrariStandard.BackColor = System.Drawing.Color.White
        Me.TabPageDatiClimaticiOrariStandard.Controls.Add(Me.ExpandablePanelOrari)
        resources.ApplyResources(Me.TabPageDatiClimaticiOrariStandard, "TabPageDatiClimaticiOrariStandard")
        Me.TabPageDatiClimaticiOrariStandard.Name = "TabPageDatiClimaticiOrariStandard"
        '
        'ExpandablePanelOrari
        '
        Me.ExpandablePanelOrari.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelOrari.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelOrari.Controls.Add(Me.tblOrari)
        Me.ExpandablePanelOrari.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelOrari, "ExpandablePanelOrari")
        Me.ExpandablePanelOrari.HideControlsWhenCollapsed = True
        Me.ExpandablePanelOrari.Name = "ExpandablePanelOrari"
        Me.ExpandablePanelOrari.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOrari.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOrari.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelOrari.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelOrari.Style.GradientAngle = 90
        Me.ExpandablePanelOrari.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOrari.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOrari.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelOrari.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelOrari.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelOrari.TitleStyle.GradientAngle = 90
        '
        'tblOrari
        '
        resources.ApplyResources(Me.tblOrari, "tblOrari")
        Me.tblOrari.Controls.Add(Me.ProgressOrari, 1, 1)
        Me.tblOrari.Name = "tblOrari"
        '
        'ProgressOrari
        '
        Me.ProgressOrari.BackColor = System.Drawing.Color.White
        Me.ProgressOrari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressOrari, "ProgressOrari")
        Me.ProgressOrari.Name = "ProgressOrari"
        Me.ProgressOrari.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.ProgressOrari.UseWaitCursor = True
        Me.ProgressOrari.Value = 100
        '
        'TabPageDocumenti
        '
        Me.TabPageDocumenti.BackColor = System.Drawing.Color.White
        Me.TabPageDocumenti.Controls.Add(Me.CtrDocs1)
        resources.ApplyResources(Me.TabPageDocumenti, "TabPageDocumenti")
        Me.TabPageDocumenti.Name = "TabPageDocumenti"
        '
        'CtrDocs1
        '
        Me.CtrDocs1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrDocs1, "CtrDocs1")
        Me.CtrDocs1.Elemento = TERMOLOG.Archivi.Elementi.Documenti.E_ELEMENTO.E_COMUNI
        Me.CtrDocs1.IdElemento = 0
        Me.CtrDocs1.Name = "CtrDocs1"
        Me.CtrDocs1.NomeDB = Nothing
        '
        'TabPageImmagine
        '
        Me.TabPageImmagine.BackColor = System.Drawing.Color.White
        Me.TabPageImmagine.Controls.Add(Me.pctImmagine)
        resources.ApplyResources(Me.TabPageImmagine, "TabPageImmagine")
        Me.TabPageImmagine.Name = "TabPageImmagine"
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        '
        'UcEditComune
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControlMAIN)
        Me.Name = "UcEditComune"
        Me.TabControlMAIN.ResumeLayout(False)
        Me.TabPageAnagrafica.ResumeLayout(False)
        Me.TabPageAnagrafica.PerformLayout()
        Me.ExpandablePanelDatiProgetto.ResumeLayout(False)
        Me.ExpandablePanelDatiProgetto.PerformLayout()
        Me.tblProgetto.ResumeLayout(False)
        Me.tblProgetto.PerformLayout()
        Me.PanelVento.ResumeLayout(False)
        Me.PanelVento.PerformLayout()
        Me.PanelT.ResumeLayout(False)
        Me.PanelT.PerformLayout()
        Me.ExpandablePanelAnagrafica.ResumeLayout(False)
        Me.ExpandablePanelAnagrafica.PerformLayout()
        Me.tblAnagrafica.ResumeLayout(False)
        Me.tblAnagrafica.PerformLayout()
        Me.pnlItalia.ResumeLayout(False)
        Me.pnlItalia.PerformLayout()
        Me.pnlCoordDec.ResumeLayout(False)
        Me.pnlCoordDec.PerformLayout()
        Me.pnlRegione.ResumeLayout(False)
        Me.pnlRegione.PerformLayout()
        Me.pnlNazione.ResumeLayout(False)
        Me.pnlNazione.PerformLayout()
        Me.pnlComune.ResumeLayout(False)
        Me.pnlComune.PerformLayout()
        Me.pnlIstat.ResumeLayout(False)
        Me.pnlIstat.PerformLayout()
        Me.pnlZonaGeo.ResumeLayout(False)
        Me.pnlZonaGeo.PerformLayout()
        Me.pnlAltezza.ResumeLayout(False)
        Me.pnlAltezza.PerformLayout()
        Me.pnlCoord.ResumeLayout(False)
        Me.pnlCoord.PerformLayout()
        Me.pnlCoordSess.ResumeLayout(False)
        Me.pnlCoordSess.PerformLayout()
        Me.TabPageDatiClimaticiStandard.ResumeLayout(False)
        Me.TabPageDatiClimaticiStandard.PerformLayout()
        Me.ExpandablePanelDatiClimatici_Origine.ResumeLayout(False)
        Me.ExpandablePanelDatiClimatici_Origine.PerformLayout()
        Me.PanelDatiClimatici_Origine.ResumeLayout(False)
        Me.PanelDatiClimatici_Origine.PerformLayout()
        Me.PanelStazione.ResumeLayout(False)
        Me.PanelStazione.PerformLayout()
        Me.PanelPeriodoH.ResumeLayout(False)
        Me.PanelPeriodoH.PerformLayout()
        Me.TabPageDatiClimaticiOrariStandard.ResumeLayout(False)
        Me.ExpandablePanelOrari.ResumeLayout(False)
        Me.tblOrari.ResumeLayout(False)
        Me.TabPageDocumenti.ResumeLayout(False)
        Me.TabPageImmagine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
