Namespace TERMOLOG.Solare
Partial Class ctrDatiProgettoFotovoltaico
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla in Editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dataProgetto = New RensaTra.Controlli.LogicalDatePicker(Me.components)
        Me.lblum = New System.Windows.Forms.Label()
        Me.lblum2 = New System.Windows.Forms.Label()
        Me.chkResidenziale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSuperficie = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMQNonRes = New RensaTra.Controlli.LogicalTextBox()
        Me.txtNUIRes = New RensaTra.Controlli.LogicalTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkManutenzioneStraordinaria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbNormativa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbInterventoPerNorma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.chkEdficioCentroStorico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkEdficioPubblico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAnnoCostruzione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProgetto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblMQNonRes = New System.Windows.Forms.Label()
        Me.lblNuiRes = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPersone = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrElementoAnagrafico2 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.CtrElementoAnagrafico3 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.CtrElementoAnagrafico1 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.PanelPadding2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelIntervento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnCondo = New DevComponents.DotNetBar.ButtonX()
        Me.cmbTipoAttività = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumUnita = New System.Windows.Forms.NumericUpDown()
        Me.cmbTipoDiEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.lblUnita = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoImipanto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblComunita = New System.Windows.Forms.Label()
        Me.btnComunita = New DevComponents.DotNetBar.ButtonX()
        Me.lblRiqualificazione = New System.Windows.Forms.Label()
        Me.lblNuovoEdificio = New System.Windows.Forms.Label()
        Me.btnRiqualificazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovoEdificio = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPadding1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelIndirizzo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCoordinateGISLat = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCoordinateGISLon = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnComandiMappa = New DevComponents.DotNetBar.ButtonX()
        Me.btnComandiMappa_Indirizzo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_Coordinate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_MapSImmagine = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_LeggiCoordinate = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCoordinateGIS = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.PanelLeft.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanelPersone.SuspendLayout()
        Me.ExpandablePanelIntervento.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanelIndirizzo.SuspendLayout()
        Me.SuspendLayout()
        'PanelLeft
        Me.PanelLeft.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelLeft.Controls.Add(Me.Panel3)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.PanelLeft.Size = New System.Drawing.Size(450, 849)
        Me.PanelLeft.TabIndex = 0
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.dataProgetto)
        Me.Panel3.Controls.Add(Me.lblum)
        Me.Panel3.Controls.Add(Me.lblum2)
        Me.Panel3.Controls.Add(Me.chkResidenziale)
        Me.Panel3.Controls.Add(Me.txtSuperficie)
        Me.Panel3.Controls.Add(Me.txtMQNonRes)
        Me.Panel3.Controls.Add(Me.txtNUIRes)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.chkManutenzioneStraordinaria)
        Me.Panel3.Controls.Add(Me.cmbNormativa)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.cmbInterventoPerNorma)
        Me.Panel3.Controls.Add(Me.chkEdficioCentroStorico)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.chkEdficioPubblico)
        Me.Panel3.Controls.Add(Me.txtAnnoCostruzione)
        Me.Panel3.Controls.Add(Me.CtrImmagine1)
        Me.Panel3.Controls.Add(Me.txtCodice)
        Me.Panel3.Controls.Add(Me.txtProgetto)
        Me.Panel3.Controls.Add(Me.txtDescrizione)
        Me.Panel3.Controls.Add(Me.lblMQNonRes)
        Me.Panel3.Controls.Add(Me.lblNuiRes)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(440, 829)
        Me.Panel3.TabIndex = 505
        'dataProgetto
        Me.dataProgetto.CalendarFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataProgetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataProgetto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataProgetto.Location = New System.Drawing.Point(87, 496)
        Me.dataProgetto.Name = "dataProgetto"
        Me.dataProgetto.Size = New System.Drawing.Size(147, 25)
        Me.dataProgetto.TabIndex = 7
        'lblum
        Me.lblum.AutoSize = True
        Me.lblum.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblum.Location = New System.Drawing.Point(386, 706)
        Me.lblum.Name = "lblum"
        Me.lblum.Size = New System.Drawing.Size(26, 19)
        Me.lblum.TabIndex = 24
        Me.lblum.Text = "m²"
        'lblum2
        Me.lblum2.AutoSize = True
        Me.lblum2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblum2.Location = New System.Drawing.Point(386, 763)
        Me.lblum2.Name = "lblum2"
        Me.lblum2.Size = New System.Drawing.Size(26, 19)
        Me.lblum2.TabIndex = 23
        Me.lblum2.Text = "m²"
        'chkResidenziale
        Me.chkResidenziale.AutoSize = True
        Me.chkResidenziale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkResidenziale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkResidenziale.Location = New System.Drawing.Point(12, 735)
        Me.chkResidenziale.Name = "chkResidenziale"
        Me.chkResidenziale.Size = New System.Drawing.Size(309, 20)
        Me.chkResidenziale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.SuperTooltip1.SetSuperTooltip(Me.chkResidenziale, New DevComponents.DotNetBar.SuperTooltipInfo("Destinazione d'uso prevalentemente residenziale", "", "Destinazione d'uso prevalentemente residenziale", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.chkResidenziale.TabIndex = 22
        Me.chkResidenziale.Text = "Destinazione d'uso prevalentemente residenziale"
        'txtSuperficie
        Me.txtSuperficie.AcceptsReturn = True
        Me.txtSuperficie.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSuperficie.Location = New System.Drawing.Point(305, 706)
        Me.txtSuperficie.Name = "txtSuperficie"
        Me.txtSuperficie.NumeroDecimali = 1
        Me.txtSuperficie.Size = New System.Drawing.Size(75, 22)
        Me.txtSuperficie.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Reale
        Me.txtSuperficie.TabIndex = 21
        Me.txtSuperficie.Text = "0,0"
        Me.txtSuperficie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSuperficie.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.intero
        Me.txtSuperficie.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtSuperficie.ValoreMaxValidazione = 0R
        Me.txtSuperficie.ValoreMinValidazione = 0R
        'txtMQNonRes
        Me.txtMQNonRes.AcceptsReturn = True
        Me.txtMQNonRes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMQNonRes.Location = New System.Drawing.Point(305, 763)
        Me.txtMQNonRes.Name = "txtMQNonRes"
        Me.txtMQNonRes.NumeroDecimali = 1
        Me.txtMQNonRes.Size = New System.Drawing.Size(75, 22)
        Me.txtMQNonRes.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Reale
        Me.txtMQNonRes.TabIndex = 20
        Me.txtMQNonRes.Text = "0,0"
        Me.txtMQNonRes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMQNonRes.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.intero
        Me.txtMQNonRes.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtMQNonRes.ValoreMaxValidazione = 0R
        Me.txtMQNonRes.ValoreMinValidazione = 0R
        'txtNUIRes
        Me.txtNUIRes.AcceptsReturn = True
        Me.txtNUIRes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNUIRes.Location = New System.Drawing.Point(305, 763)
        Me.txtNUIRes.Name = "txtNUIRes"
        Me.txtNUIRes.NumeroDecimali = 0
        Me.txtNUIRes.Size = New System.Drawing.Size(75, 22)
        Me.txtNUIRes.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNUIRes.TabIndex = 19
        Me.txtNUIRes.Text = "0"
        Me.txtNUIRes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNUIRes.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.intero
        Me.txtNUIRes.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.txtNUIRes.ValoreMaxValidazione = 0R
        Me.txtNUIRes.ValoreMinValidazione = 0R
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(10, 706)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 19)
        Me.SuperTooltip1.SetSuperTooltip(Me.Label14, New DevComponents.DotNetBar.SuperTooltipInfo("Superficie in pianta edificio", "", "Superficie in pianta edificio", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Superficie in pianta edificio"
        'chkManutenzioneStraordinaria
        Me.chkManutenzioneStraordinaria.AutoSize = True
        Me.chkManutenzioneStraordinaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkManutenzioneStraordinaria.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkManutenzioneStraordinaria.Location = New System.Drawing.Point(12, 611)
        Me.chkManutenzioneStraordinaria.Name = "chkManutenzioneStraordinaria"
        Me.chkManutenzioneStraordinaria.Size = New System.Drawing.Size(405, 20)
        Me.chkManutenzioneStraordinaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkManutenzioneStraordinaria.TabIndex = 12
        Me.chkManutenzioneStraordinaria.Text = "Demolizione e ricostruzione anche in manutenzione straordinaria"
        'cmbNormativa
        Me.cmbNormativa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNormativa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNormativa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormativa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbNormativa.ForeColor = System.Drawing.Color.Black
        Me.cmbNormativa.FormattingEnabled = True
        Me.cmbNormativa.ItemHeight = 19
        Me.cmbNormativa.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10})
        Me.cmbNormativa.Location = New System.Drawing.Point(87, 536)
        Me.cmbNormativa.Name = "cmbNormativa"
        Me.cmbNormativa.Size = New System.Drawing.Size(349, 25)
        Me.cmbNormativa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbNormativa.TabIndex = 8
        Me.cmbNormativa.Tag = ""
        Me.cmbNormativa.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbNormativa.WatermarkText = "seleziona la normativa"
        'ComboItem9
        Me.ComboItem9.Text = "D.Lgs 28/2011"
        'ComboItem10
        Me.ComboItem10.Text = "D.Lgs 199/2021"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(8, 579)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 19)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Intervento"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(240, 499)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 19)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Data del progetto"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(8, 499)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 19)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Data"
        'cmbInterventoPerNorma
        Me.cmbInterventoPerNorma.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbInterventoPerNorma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInterventoPerNorma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInterventoPerNorma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbInterventoPerNorma.ForeColor = System.Drawing.Color.Black
        Me.cmbInterventoPerNorma.FormattingEnabled = True
        Me.cmbInterventoPerNorma.ItemHeight = 19
        Me.cmbInterventoPerNorma.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8})
        Me.cmbInterventoPerNorma.Location = New System.Drawing.Point(87, 576)
        Me.cmbInterventoPerNorma.Name = "cmbInterventoPerNorma"
        Me.cmbInterventoPerNorma.Size = New System.Drawing.Size(349, 25)
        Me.cmbInterventoPerNorma.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbInterventoPerNorma.TabIndex = 9
        Me.cmbInterventoPerNorma.Tag = ""
        Me.cmbInterventoPerNorma.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbInterventoPerNorma.WatermarkText = "seleziona il tipo di intervento"
        'ComboItem7
        Me.ComboItem7.Text = "Nuovo edificio nZEB o demolizione e ricostruzione"
        'ComboItem8
        Me.ComboItem8.Text = "Ristrutturazione Rilevante"
        'chkEdficioCentroStorico
        Me.chkEdficioCentroStorico.AutoSize = True
        Me.chkEdficioCentroStorico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdficioCentroStorico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEdficioCentroStorico.Location = New System.Drawing.Point(12, 674)
        Me.chkEdficioCentroStorico.Name = "chkEdficioCentroStorico"
        Me.chkEdficioCentroStorico.Size = New System.Drawing.Size(164, 20)
        Me.chkEdficioCentroStorico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkEdficioCentroStorico.TabIndex = 7
        Me.chkEdficioCentroStorico.Text = "Edificio in centro storico"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(8, 539)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 19)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Normativa"
        'chkEdficioPubblico
        Me.chkEdficioPubblico.AutoSize = True
        Me.chkEdficioPubblico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdficioPubblico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkEdficioPubblico.Location = New System.Drawing.Point(12, 643)
        Me.chkEdficioPubblico.Name = "chkEdficioPubblico"
        Me.chkEdficioPubblico.Size = New System.Drawing.Size(117, 20)
        Me.chkEdficioPubblico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkEdficioPubblico.TabIndex = 6
        Me.chkEdficioPubblico.Text = "Edficio pubblico"
        'txtAnnoCostruzione
        Me.txtAnnoCostruzione.BackColor = System.Drawing.Color.White
        Me.txtAnnoCostruzione.Border.Class = "TextBoxBorder"
        Me.txtAnnoCostruzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoCostruzione.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoCostruzione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoCostruzione.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoCostruzione.Location = New System.Drawing.Point(199, 271)
        Me.txtAnnoCostruzione.Name = "txtAnnoCostruzione"
        Me.txtAnnoCostruzione.PreventEnterBeep = True
        Me.txtAnnoCostruzione.Size = New System.Drawing.Size(116, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtAnnoCostruzione, New DevComponents.DotNetBar.SuperTooltipInfo("Anno", "", "Anno di installazione", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.txtAnnoCostruzione.TabIndex = 3
        Me.txtAnnoCostruzione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtAnnoCostruzione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoCostruzione.WatermarkText = "anno costruzione"
        'CtrImmagine1
        Me.CtrImmagine1.CartellaImmagine = Nothing
        Me.CtrImmagine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrImmagine1.Location = New System.Drawing.Point(0, 0)
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        Me.CtrImmagine1.Size = New System.Drawing.Size(440, 229)
        Me.SuperTooltip1.SetSuperTooltip(Me.CtrImmagine1, New DevComponents.DotNetBar.SuperTooltipInfo("Immagine", "", "Immagine dell'impianto o del contesto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.CtrImmagine1.TabIndex = 5
        'txtCodice
        Me.txtCodice.BackColor = System.Drawing.Color.White
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.DisabledBackColor = System.Drawing.Color.White
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Location = New System.Drawing.Point(10, 271)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(183, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtCodice, New DevComponents.DotNetBar.SuperTooltipInfo("Codice impianto", "", "È il Codice identificativo dell'impianto, rappresentato da un numero. Identifica" & _
                    " il punto di immissione dell'energia elettrica.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.txtCodice.TabIndex = 2
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCodice.WatermarkText = "codice impianto"
        'txtProgetto
        Me.txtProgetto.AutoCompleteCustomSource.AddRange(New String() {"Impianto fotovoltaico", "Impianto", "Campo", "Campo fotovoltaico"})
        Me.txtProgetto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProgetto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProgetto.BackColor = System.Drawing.Color.White
        Me.txtProgetto.Border.Class = "TextBoxBorder"
        Me.txtProgetto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgetto.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProgetto.ForeColor = System.Drawing.Color.Black
        Me.txtProgetto.Location = New System.Drawing.Point(10, 235)
        Me.txtProgetto.Name = "txtProgetto"
        Me.txtProgetto.PreventEnterBeep = True
        Me.txtProgetto.Size = New System.Drawing.Size(424, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtProgetto, New DevComponents.DotNetBar.SuperTooltipInfo("Nome", "", "Nome dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.txtProgetto.TabIndex = 1
        Me.txtProgetto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtProgetto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtProgetto.WatermarkText = "Nome impianto"
        'txtDescrizione
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(10, 309)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(424, 172)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtDescrizione, New DevComponents.DotNetBar.SuperTooltipInfo("Descrizione", "", "Descrizione libera dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.txtDescrizione.TabIndex = 4
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "Descrizione libera"
        'lblMQNonRes
        Me.lblMQNonRes.AutoSize = True
        Me.lblMQNonRes.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblMQNonRes.Location = New System.Drawing.Point(10, 763)
        Me.lblMQNonRes.Name = "lblMQNonRes"
        Me.lblMQNonRes.Size = New System.Drawing.Size(268, 19)
        Me.SuperTooltip1.SetSuperTooltip(Me.lblMQNonRes, New DevComponents.DotNetBar.SuperTooltipInfo("Superficie di destinazione non residenziale ", "", "Superficie di destinazione non residenziale ", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.lblMQNonRes.TabIndex = 17
        Me.lblMQNonRes.Text = "Superficie di destinazione non residenziale "
        'lblNuiRes
        Me.lblNuiRes.AutoSize = True
        Me.lblNuiRes.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNuiRes.Location = New System.Drawing.Point(10, 763)
        Me.lblNuiRes.Name = "lblNuiRes"
        Me.lblNuiRes.Size = New System.Drawing.Size(164, 19)
        Me.SuperTooltip1.SetSuperTooltip(Me.lblNuiRes, New DevComponents.DotNetBar.SuperTooltipInfo("Numero unità residenziali", "", "Numero unità residenziali", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime))
        Me.lblNuiRes.TabIndex = 16
        Me.lblNuiRes.Text = "Numero unità residenziali"
        'Panel2
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(450, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.Size = New System.Drawing.Size(788, 849)
        Me.Panel2.TabIndex = 1
        'Panel4
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.ExpandablePanelPersone)
        Me.Panel4.Controls.Add(Me.PanelPadding2)
        Me.Panel4.Controls.Add(Me.ExpandablePanelIntervento)
        Me.Panel4.Controls.Add(Me.PanelPadding1)
        Me.Panel4.Controls.Add(Me.ExpandablePanelIndirizzo)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(768, 834)
        Me.Panel4.TabIndex = 1
        'ExpandablePanelPersone
        Me.ExpandablePanelPersone.AutoSize = True
        Me.ExpandablePanelPersone.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPersone.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico2)
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico3)
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico1)
        Me.ExpandablePanelPersone.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPersone.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPersone.ExpandButtonVisible = False
        Me.ExpandablePanelPersone.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPersone.Location = New System.Drawing.Point(0, 496)
        Me.ExpandablePanelPersone.Name = "ExpandablePanelPersone"
        Me.ExpandablePanelPersone.Size = New System.Drawing.Size(768, 338)
        Me.ExpandablePanelPersone.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPersone.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPersone.Style.GradientAngle = 90
        Me.ExpandablePanelPersone.TabIndex = 509
        Me.ExpandablePanelPersone.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.Flat
        Me.ExpandablePanelPersone.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPersone.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPersone.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPersone.TitleText = "Persone"
        'CtrElementoAnagrafico2
        Me.CtrElementoAnagrafico2.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico2.Id = 0
        Me.CtrElementoAnagrafico2.Indirizzo = "Piazza Campione 5, 00000 Borgo Fittizio"
        Me.CtrElementoAnagrafico2.Location = New System.Drawing.Point(400, 46)
        Me.CtrElementoAnagrafico2.Name = "CtrElementoAnagrafico2"
        Me.CtrElementoAnagrafico2.Nome = "Mario Rossi"
        Me.CtrElementoAnagrafico2.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico2.Persona = Nothing
        Me.CtrElementoAnagrafico2.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico2.TabIndex = 508
        Me.CtrElementoAnagrafico2.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico2.Titolo = "PROGETTISTA"
        'CtrElementoAnagrafico3
        Me.CtrElementoAnagrafico3.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico3.Id = 0
        Me.CtrElementoAnagrafico3.Indirizzo = "Piazza Campione 5, 00000 Borgo Fittizio"
        Me.CtrElementoAnagrafico3.Location = New System.Drawing.Point(18, 197)
        Me.CtrElementoAnagrafico3.Name = "CtrElementoAnagrafico3"
        Me.CtrElementoAnagrafico3.Nome = "Mario Rossi"
        Me.CtrElementoAnagrafico3.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico3.Persona = Nothing
        Me.CtrElementoAnagrafico3.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico3.TabIndex = 508
        Me.CtrElementoAnagrafico3.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico3.Titolo = "PROPRIETARIO"
        'CtrElementoAnagrafico1
        Me.CtrElementoAnagrafico1.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico1.Id = 0
        Me.CtrElementoAnagrafico1.Indirizzo = "Piazza Campione 5, 00000 Borgo Fittizio"
        Me.CtrElementoAnagrafico1.Location = New System.Drawing.Point(18, 46)
        Me.CtrElementoAnagrafico1.Name = "CtrElementoAnagrafico1"
        Me.CtrElementoAnagrafico1.Nome = "Mario Rossi"
        Me.CtrElementoAnagrafico1.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico1.Persona = Nothing
        Me.CtrElementoAnagrafico1.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico1.TabIndex = 1
        Me.CtrElementoAnagrafico1.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico1.Titolo = "COMMITTENTE"
        'PanelPadding2
        Me.PanelPadding2.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPadding2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPadding2.Location = New System.Drawing.Point(0, 486)
        Me.PanelPadding2.Name = "PanelPadding2"
        Me.PanelPadding2.Size = New System.Drawing.Size(768, 10)
        Me.PanelPadding2.TabIndex = 520
        'ExpandablePanelIntervento
        Me.ExpandablePanelIntervento.AutoSize = True
        Me.ExpandablePanelIntervento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelIntervento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelIntervento.Controls.Add(Me.Panel5)
        Me.ExpandablePanelIntervento.Controls.Add(Me.Panel1)
        Me.ExpandablePanelIntervento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIntervento.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelIntervento.ExpandButtonVisible = False
        Me.ExpandablePanelIntervento.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIntervento.Location = New System.Drawing.Point(0, 171)
        Me.ExpandablePanelIntervento.Name = "ExpandablePanelIntervento"
        Me.ExpandablePanelIntervento.Size = New System.Drawing.Size(768, 315)
        Me.ExpandablePanelIntervento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIntervento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIntervento.Style.GradientAngle = 90
        Me.ExpandablePanelIntervento.TabIndex = 516
        Me.ExpandablePanelIntervento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.Flat
        Me.ExpandablePanelIntervento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIntervento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIntervento.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelIntervento.TitleText = "Impianto"
        'Panel5
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.btnCondo)
        Me.Panel5.Controls.Add(Me.cmbTipoAttività)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.txtNumUnita)
        Me.Panel5.Controls.Add(Me.cmbTipoDiEdificio)
        Me.Panel5.Controls.Add(Me.lblUnita)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.cmbTipoImipanto)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 194)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel5.Size = New System.Drawing.Size(768, 121)
        Me.Panel5.TabIndex = 5
        'btnCondo
        Me.btnCondo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCondo.AutoSize = True
        Me.btnCondo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCondo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCondo.FocusCuesEnabled = False
        Me.btnCondo.Image = My.Resources.Resources.condominio
        Me.btnCondo.ImageFixedSize = New System.Drawing.Size(30, 30)
        Me.btnCondo.Location = New System.Drawing.Point(607, 40)
        Me.btnCondo.Name = "btnCondo"
        Me.btnCondo.Size = New System.Drawing.Size(45, 42)
        Me.btnCondo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCondo.TabIndex = 12
        'cmbTipoAttività
        Me.cmbTipoAttività.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoAttività.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAttività.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAttività.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoAttività.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAttività.FormattingEnabled = True
        Me.cmbTipoAttività.ItemHeight = 19
        Me.cmbTipoAttività.Location = New System.Drawing.Point(129, 88)
        Me.cmbTipoAttività.Name = "cmbTipoAttività"
        Me.cmbTipoAttività.Size = New System.Drawing.Size(472, 25)
        Me.cmbTipoAttività.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbTipoAttività.TabIndex = 7
        Me.cmbTipoAttività.Tag = ""
        Me.cmbTipoAttività.Visible = False
        Me.cmbTipoAttività.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoAttività.WatermarkText = "seleziona il tipo di impianto"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(16, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Classificazione"
        Me.Label4.Visible = False
        'txtNumUnita
        Me.txtNumUnita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumUnita.Location = New System.Drawing.Point(534, 49)
        Me.txtNumUnita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumUnita.Name = "txtNumUnita"
        Me.txtNumUnita.Size = New System.Drawing.Size(67, 25)
        Me.txtNumUnita.TabIndex = 6
        Me.txtNumUnita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumUnita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumUnita.Visible = False
        'cmbTipoDiEdificio
        Me.cmbTipoDiEdificio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoDiEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDiEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDiEdificio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoDiEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDiEdificio.FormattingEnabled = True
        Me.cmbTipoDiEdificio.ItemHeight = 19
        Me.cmbTipoDiEdificio.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbTipoDiEdificio.Location = New System.Drawing.Point(129, 49)
        Me.cmbTipoDiEdificio.Name = "cmbTipoDiEdificio"
        Me.cmbTipoDiEdificio.Size = New System.Drawing.Size(284, 25)
        Me.cmbTipoDiEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbTipoDiEdificio.TabIndex = 5
        Me.cmbTipoDiEdificio.Tag = ""
        Me.cmbTipoDiEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoDiEdificio.WatermarkText = "seleziona il tipo di impianto"
        'ComboItem4
        Me.ComboItem4.Text = "Villetta"
        'ComboItem5
        Me.ComboItem5.Text = "Condominio"
        'ComboItem6
        Me.ComboItem6.Text = "Altro"
        'lblUnita
        Me.lblUnita.AutoSize = True
        Me.lblUnita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblUnita.Location = New System.Drawing.Point(419, 52)
        Me.lblUnita.Name = "lblUnita"
        Me.lblUnita.Size = New System.Drawing.Size(109, 19)
        Me.lblUnita.TabIndex = 4
        Me.lblUnita.Text = "Numero di unità"
        Me.lblUnita.Visible = False
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(16, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tipo di edificio"
        'cmbTipoImipanto
        Me.cmbTipoImipanto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoImipanto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoImipanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImipanto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoImipanto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoImipanto.FormattingEnabled = True
        Me.cmbTipoImipanto.ItemHeight = 19
        Me.cmbTipoImipanto.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipoImipanto.Location = New System.Drawing.Point(129, 10)
        Me.cmbTipoImipanto.Name = "cmbTipoImipanto"
        Me.cmbTipoImipanto.Size = New System.Drawing.Size(472, 25)
        Me.cmbTipoImipanto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbTipoImipanto.TabIndex = 3
        Me.cmbTipoImipanto.Tag = ""
        Me.cmbTipoImipanto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoImipanto.WatermarkText = "seleziona il tipo di impianto"
        'ComboItem1
        Me.ComboItem1.Text = "Impianto Grid connected (connesso alla rete naevlarix senza accumulo)"
        'ComboItem2
        Me.ComboItem2.Text = "Storage (connesso alla rete con accumulo)"
        'ComboItem3
        Me.ComboItem3.Text = "Stand Alone (non connesso alla rete)"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(16, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo di impianto"
        'Panel1
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblComunita)
        Me.Panel1.Controls.Add(Me.btnComunita)
        Me.Panel1.Controls.Add(Me.lblRiqualificazione)
        Me.Panel1.Controls.Add(Me.lblNuovoEdificio)
        Me.Panel1.Controls.Add(Me.btnRiqualificazione)
        Me.Panel1.Controls.Add(Me.btnNuovoEdificio)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel1.Size = New System.Drawing.Size(768, 168)
        Me.Panel1.TabIndex = 4
        'lblComunita
        Me.lblComunita.AutoSize = True
        Me.lblComunita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblComunita.Location = New System.Drawing.Point(126, 120)
        Me.lblComunita.Name = "lblComunita"
        Me.lblComunita.Size = New System.Drawing.Size(262, 38)
        Me.lblComunita.TabIndex = 6
        Me.lblComunita.Text = "Fotovoltaico per autoconsumo collettivo. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Comunità energetiche condominiali"
        'btnComunita
        Me.btnComunita.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComunita.AutoCheckOnClick = True
        Me.btnComunita.AutoSize = True
        Me.btnComunita.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComunita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnComunita.FocusCuesEnabled = False
        Me.btnComunita.Image = My.Resources.Resources.foto_comunita
        Me.btnComunita.Location = New System.Drawing.Point(19, 118)
        Me.btnComunita.Name = "btnComunita"
        Me.btnComunita.Size = New System.Drawing.Size(45, 42)
        Me.btnComunita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnComunita.TabIndex = 5
        'lblRiqualificazione
        Me.lblRiqualificazione.AutoSize = True
        Me.lblRiqualificazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblRiqualificazione.Location = New System.Drawing.Point(125, 70)
        Me.lblRiqualificazione.Name = "lblRiqualificazione"
        Me.lblRiqualificazione.Size = New System.Drawing.Size(308, 38)
        Me.lblRiqualificazione.TabIndex = 2
        Me.lblRiqualificazione.Text = "Fotovoltaico per riqualificazione con bonus fiscali."
        'lblNuovoEdificio
        Me.lblNuovoEdificio.AutoSize = True
        Me.lblNuovoEdificio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNuovoEdificio.Location = New System.Drawing.Point(125, 20)
        Me.lblNuovoEdificio.Name = "lblNuovoEdificio"
        Me.lblNuovoEdificio.Size = New System.Drawing.Size(280, 38)
        Me.lblNuovoEdificio.TabIndex = 2
        Me.lblNuovoEdificio.Text = "Fotovoltaico per edifici di nuova costruzione." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es.: NZEB - Demolizione e ricostruzi" & _
            "one"
        'btnRiqualificazione
        Me.btnRiqualificazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRiqualificazione.AutoCheckOnClick = True
        Me.btnRiqualificazione.AutoSize = True
        Me.btnRiqualificazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRiqualificazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRiqualificazione.FocusCuesEnabled = False
        Me.btnRiqualificazione.Image = My.Resources.Resources.foto_110
        Me.btnRiqualificazione.Location = New System.Drawing.Point(19, 68)
        Me.btnRiqualificazione.Name = "btnRiqualificazione"
        Me.btnRiqualificazione.Size = New System.Drawing.Size(45, 42)
        Me.btnRiqualificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnRiqualificazione.TabIndex = 1
        'btnNuovoEdificio
        Me.btnNuovoEdificio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovoEdificio.AutoCheckOnClick = True
        Me.btnNuovoEdificio.AutoSize = True
        Me.btnNuovoEdificio.Checked = True
        Me.btnNuovoEdificio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovoEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovoEdificio.FocusCuesEnabled = False
        Me.btnNuovoEdificio.Image = My.Resources.Resources.foto_nzeb
        Me.btnNuovoEdificio.Location = New System.Drawing.Point(18, 18)
        Me.btnNuovoEdificio.Name = "btnNuovoEdificio"
        Me.btnNuovoEdificio.Size = New System.Drawing.Size(45, 42)
        Me.btnNuovoEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnNuovoEdificio.TabIndex = 0
        'PanelPadding1
        Me.PanelPadding1.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPadding1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPadding1.Location = New System.Drawing.Point(0, 161)
        Me.PanelPadding1.Name = "PanelPadding1"
        Me.PanelPadding1.Size = New System.Drawing.Size(768, 10)
        Me.PanelPadding1.TabIndex = 4
        'ExpandablePanelIndirizzo
        Me.ExpandablePanelIndirizzo.AutoSize = True
        Me.ExpandablePanelIndirizzo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCivico)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtIndirizzo)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCoordinateGISLat)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCoordinateGISLon)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.Label13)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.btnComandiMappa)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.cmbComune)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.lblCoordinateGIS)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.Label25)
        Me.ExpandablePanelIndirizzo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIndirizzo.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelIndirizzo.ExpandButtonVisible = False
        Me.ExpandablePanelIndirizzo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIndirizzo.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelIndirizzo.Name = "ExpandablePanelIndirizzo"
        Me.ExpandablePanelIndirizzo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ExpandablePanelIndirizzo.Size = New System.Drawing.Size(768, 161)
        Me.ExpandablePanelIndirizzo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIndirizzo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIndirizzo.Style.GradientAngle = 90
        Me.ExpandablePanelIndirizzo.TabIndex = 504
        Me.ExpandablePanelIndirizzo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.Flat
        Me.ExpandablePanelIndirizzo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIndirizzo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIndirizzo.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelIndirizzo.TitleText = "Indirizzo"
        'txtCivico
        Me.txtCivico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCivico.ForeColor = System.Drawing.Color.Black
        Me.txtCivico.Location = New System.Drawing.Point(624, 84)
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.Size = New System.Drawing.Size(97, 25)
        Me.txtCivico.TabIndex = 2
        Me.txtCivico.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCivico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCivico.WatermarkText = "civico"
        'txtIndirizzo
        Me.txtIndirizzo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndirizzo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtIndirizzo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(125, 84)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(493, 25)
        Me.txtIndirizzo.TabIndex = 1
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo dell'impianto"
        'txtCoordinateGISLat
        Me.txtCoordinateGISLat.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLat.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLat.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLat.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLat.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLat.Location = New System.Drawing.Point(125, 123)
        Me.txtCoordinateGISLat.Name = "txtCoordinateGISLat"
        Me.txtCoordinateGISLat.PreventEnterBeep = True
        Me.txtCoordinateGISLat.Size = New System.Drawing.Size(131, 25)
        Me.txtCoordinateGISLat.TabIndex = 3
        Me.txtCoordinateGISLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoordinateGISLat.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCoordinateGISLat.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLat.WatermarkText = "latitudine"
        'txtCoordinateGISLon
        Me.txtCoordinateGISLon.BackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLon.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLon.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLon.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLon.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLon.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLon.Location = New System.Drawing.Point(262, 123)
        Me.txtCoordinateGISLon.Name = "txtCoordinateGISLon"
        Me.txtCoordinateGISLon.PreventEnterBeep = True
        Me.txtCoordinateGISLon.Size = New System.Drawing.Size(131, 25)
        Me.txtCoordinateGISLon.TabIndex = 4
        Me.txtCoordinateGISLon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoordinateGISLon.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCoordinateGISLon.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLon.WatermarkText = "longitudine"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(14, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 19)
        Me.Label13.TabIndex = 499
        Me.Label13.Text = "Comune"
        'btnComandiMappa
        Me.btnComandiMappa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComandiMappa.AutoExpandOnClick = True
        Me.btnComandiMappa.BackColor = System.Drawing.Color.White
        Me.btnComandiMappa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComandiMappa.Image = My.Resources.Resources.punti
        Me.btnComandiMappa.Location = New System.Drawing.Point(400, 123)
        Me.btnComandiMappa.Name = "btnComandiMappa"
        Me.btnComandiMappa.ShowSubItems = False
        Me.btnComandiMappa.Size = New System.Drawing.Size(41, 25)
        Me.btnComandiMappa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnComandiMappa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnComandiMappa_Indirizzo, Me.btnComandiMappa_Coordinate, Me.btnComandiMappa_MapSImmagine, Me.btnComandiMappa_LeggiCoordinate})
        Me.btnComandiMappa.TabIndex = 5
        'btnComandiMappa_Indirizzo
        Me.btnComandiMappa_Indirizzo.GlobalItem = False
        Me.btnComandiMappa_Indirizzo.Name = "btnComandiMappa_Indirizzo"
        Me.btnComandiMappa_Indirizzo.Text = "Cerca in Google Maps per indirizzo"
        'btnComandiMappa_Coordinate
        Me.btnComandiMappa_Coordinate.GlobalItem = False
        Me.btnComandiMappa_Coordinate.Name = "btnComandiMappa_Coordinate"
        Me.btnComandiMappa_Coordinate.Text = "Cerca in Google Maps per coordinate"
        'btnComandiMappa_MapSImmagine
        Me.btnComandiMappa_MapSImmagine.GlobalItem = False
        Me.btnComandiMappa_MapSImmagine.Name = "btnComandiMappa_MapSImmagine"
        Me.btnComandiMappa_MapSImmagine.Text = "Visualizza Google Maps per acquisire immagine di copertina"
        'btnComandiMappa_LeggiCoordinate
        Me.btnComandiMappa_LeggiCoordinate.BeginGroup = True
        Me.btnComandiMappa_LeggiCoordinate.GlobalItem = False
        Me.btnComandiMappa_LeggiCoordinate.Name = "btnComandiMappa_LeggiCoordinate"
        Me.btnComandiMappa_LeggiCoordinate.Text = "Leggi le coordinate da archivio"
        'cmbComune
        Me.cmbComune.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.ItemHeight = 19
        Me.cmbComune.Location = New System.Drawing.Point(125, 45)
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Size = New System.Drawing.Size(596, 25)
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbComune.TabIndex = 0
        Me.cmbComune.Tag = ""
        Me.cmbComune.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbComune.WatermarkText = "Comune"
        'lblCoordinateGIS
        Me.lblCoordinateGIS.AutoSize = True
        Me.lblCoordinateGIS.BackColor = System.Drawing.Color.White
        Me.lblCoordinateGIS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCoordinateGIS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCoordinateGIS.Location = New System.Drawing.Point(14, 126)
        Me.lblCoordinateGIS.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCoordinateGIS.Name = "lblCoordinateGIS"
        Me.lblCoordinateGIS.Size = New System.Drawing.Size(77, 19)
        Me.lblCoordinateGIS.TabIndex = 501
        Me.lblCoordinateGIS.Text = "Coordinate"
        Me.lblCoordinateGIS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(14, 87)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 19)
        Me.Label25.TabIndex = 500
        Me.Label25.Text = "Indirizzo"
        'SuperTooltip1
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        'ctrDatiProgettoFotovoltaico
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiProgettoFotovoltaico"
        Me.Size = New System.Drawing.Size(1238, 849)
        Me.PanelLeft.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanelPersone.ResumeLayout(False)
        Me.ExpandablePanelIntervento.ResumeLayout(False)
        Me.ExpandablePanelIntervento.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandablePanelIndirizzo.ResumeLayout(False)
        Me.ExpandablePanelIndirizzo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
