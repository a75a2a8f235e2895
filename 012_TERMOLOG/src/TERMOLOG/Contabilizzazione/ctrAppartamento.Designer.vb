Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAppartamento
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAppartamento))
        Me.txtPiano = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtScala = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAppartamento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.chkOccupatoDaProprietario = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dataSoprall = New System.Windows.Forms.DateTimePicker()
        Me.txtInterno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCatasto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAutoreRilievo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtC = New RensaTra.Controlli.LogicalTextBox()
        Me.txtH = New RensaTra.Controlli.LogicalTextBox()
        Me.txtMillesimi = New RensaTra.Controlli.LogicalTextBox()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnArchivioAnagrafico1 = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnArchivioAnagrafico2 = New DevComponents.DotNetBar.ButtonX()
        Me.chkCalcoloPotenzaAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtV = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtFoglio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtParticella = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSezAmm = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSezUrb = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSubalterno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSunetta = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSuLorda = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVn = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVlH = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVLC = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSupDisp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tipTipo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.chkGeo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbCatCatastale = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelOccupante = New System.Windows.Forms.Panel()
        Me.CtrPersonaOccupante = New TERMOLOG.Contabilizzazione.ctrPersona()
        Me.PanelProprietario = New System.Windows.Forms.Panel()
        Me.CtrPersonaProprietario = New TERMOLOG.Contabilizzazione.ctrPersona()
        Me.ExpandablePanelPotenze = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPotenzeInstallate = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ExpandablePanelUI = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelPersone = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelGeometria = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUI.SuspendLayout()
        Me.PanelOccupante.SuspendLayout()
        Me.PanelProprietario.SuspendLayout()
        Me.ExpandablePanelPotenze.SuspendLayout()
        Me.PanelPotenzeInstallate.SuspendLayout()
        Me.ExpandablePanelUI.SuspendLayout()
        Me.ExpandablePanelPersone.SuspendLayout()
        Me.ExpandablePanelGeometria.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPiano
        '
        Me.txtPiano.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPiano.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPiano.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPiano.Border.Class = "TextBoxBorder"
        Me.txtPiano.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPiano.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtPiano.DisabledBackColor = System.Drawing.Color.White
        Me.txtPiano.ForeColor = System.Drawing.Color.Black
        Me.txtPiano.Location = New System.Drawing.Point(111, 75)
        Me.txtPiano.MaxLength = 3
        Me.txtPiano.Name = "txtPiano"
        Me.txtPiano.PreventEnterBeep = True
        Me.txtPiano.Size = New System.Drawing.Size(69, 21)
        Me.txtPiano.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPiano, "Piano a cui si trova l'appartamento")
        Me.txtPiano.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPiano.WatermarkText = "Piano"
        '
        'txtScala
        '
        Me.txtScala.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtScala.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtScala.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtScala.Border.Class = "TextBoxBorder"
        Me.txtScala.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtScala.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtScala.DisabledBackColor = System.Drawing.Color.White
        Me.txtScala.ForeColor = System.Drawing.Color.Black
        Me.txtScala.Location = New System.Drawing.Point(23, 75)
        Me.txtScala.Name = "txtScala"
        Me.txtScala.PreventEnterBeep = True
        Me.txtScala.Size = New System.Drawing.Size(82, 21)
        Me.txtScala.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtScala, "Scala in cui è situata l'unità immobiliare")
        Me.txtScala.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtScala.WatermarkText = "Scala"
        '
        'txtAppartamento
        '
        Me.txtAppartamento.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAppartamento.Border.Class = "TextBoxBorder"
        Me.txtAppartamento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAppartamento.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtAppartamento.DisabledBackColor = System.Drawing.Color.White
        Me.txtAppartamento.ForeColor = System.Drawing.Color.Black
        Me.txtAppartamento.Location = New System.Drawing.Point(23, 21)
        Me.txtAppartamento.Name = "txtAppartamento"
        Me.txtAppartamento.PreventEnterBeep = True
        Me.txtAppartamento.Size = New System.Drawing.Size(305, 21)
        Me.txtAppartamento.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAppartamento, "Nome dell'unità immobiliare")
        Me.txtAppartamento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAppartamento.WatermarkText = "Nome dell'unità immobiliare"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX2.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX2.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelX2.ForeColor = System.Drawing.Color.Gray
        Me.LabelX2.Location = New System.Drawing.Point(23, 21)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(410, 15)
        Me.LabelX2.TabIndex = 24
        Me.LabelX2.Text = "Occupante"
        Me.ToolTip1.SetToolTip(Me.LabelX2, "Clicca per selezionare un nome dall'anagrafica")
        '
        'chkOccupatoDaProprietario
        '
        Me.chkOccupatoDaProprietario.AutoSize = True
        '
        '
        '
        Me.chkOccupatoDaProprietario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOccupatoDaProprietario.Location = New System.Drawing.Point(23, 42)
        Me.chkOccupatoDaProprietario.Name = "chkOccupatoDaProprietario"
        Me.chkOccupatoDaProprietario.Size = New System.Drawing.Size(248, 16)
        Me.chkOccupatoDaProprietario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkOccupatoDaProprietario.TabIndex = 13
        Me.chkOccupatoDaProprietario.Text = "L'unità immobiliare è occupata dal proprietario"
        Me.ToolTip1.SetToolTip(Me.chkOccupatoDaProprietario, "Seleziona se nell'unità immobiliare il proprietario e l'inquilino sono la stessa p" & _
        "ersona")
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX3.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX3.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelX3.ForeColor = System.Drawing.Color.Gray
        Me.LabelX3.Location = New System.Drawing.Point(23, 15)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(410, 15)
        Me.LabelX3.TabIndex = 24
        Me.LabelX3.Text = "Proprietario"
        Me.ToolTip1.SetToolTip(Me.LabelX3, "Clicca per selezionare un nome dall'anagrafica")
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 15
        Me.cmbTipo.Location = New System.Drawing.Point(254, 75)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(204, 21)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipo.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipologia di unità immobiliare")
        '
        'dataSoprall
        '
        Me.dataSoprall.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataSoprall.Location = New System.Drawing.Point(129, 173)
        Me.dataSoprall.Name = "dataSoprall"
        Me.dataSoprall.Size = New System.Drawing.Size(104, 21)
        Me.dataSoprall.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.dataSoprall, "Data di effettuazione del sopralluogo")
        '
        'txtInterno
        '
        Me.txtInterno.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtInterno.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtInterno.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtInterno.Border.Class = "TextBoxBorder"
        Me.txtInterno.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtInterno.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtInterno.DisabledBackColor = System.Drawing.Color.White
        Me.txtInterno.ForeColor = System.Drawing.Color.Black
        Me.txtInterno.Location = New System.Drawing.Point(184, 75)
        Me.txtInterno.MaxLength = 3
        Me.txtInterno.Name = "txtInterno"
        Me.txtInterno.PreventEnterBeep = True
        Me.txtInterno.Size = New System.Drawing.Size(64, 21)
        Me.txtInterno.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtInterno, "Interno dell'unità immobiliare")
        Me.txtInterno.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtInterno.WatermarkText = "Interno"
        '
        'txtCatasto
        '
        Me.txtCatasto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCatasto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCatasto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCatasto.Border.Class = "TextBoxBorder"
        Me.txtCatasto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCatasto.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCatasto.DisabledBackColor = System.Drawing.Color.White
        Me.txtCatasto.ForeColor = System.Drawing.Color.Black
        Me.txtCatasto.Location = New System.Drawing.Point(500, 158)
        Me.txtCatasto.Name = "txtCatasto"
        Me.txtCatasto.PreventEnterBeep = True
        Me.txtCatasto.Size = New System.Drawing.Size(116, 21)
        Me.txtCatasto.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCatasto, "Riferimento catastale")
        Me.txtCatasto.Visible = False
        Me.txtCatasto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCatasto.WatermarkText = "Riferimento catastale"
        '
        'txtAutoreRilievo
        '
        Me.txtAutoreRilievo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtAutoreRilievo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAutoreRilievo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAutoreRilievo.Border.Class = "TextBoxBorder"
        Me.txtAutoreRilievo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAutoreRilievo.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtAutoreRilievo.DisabledBackColor = System.Drawing.Color.White
        Me.txtAutoreRilievo.ForeColor = System.Drawing.Color.Black
        Me.txtAutoreRilievo.Location = New System.Drawing.Point(239, 173)
        Me.txtAutoreRilievo.Name = "txtAutoreRilievo"
        Me.txtAutoreRilievo.PreventEnterBeep = True
        Me.txtAutoreRilievo.Size = New System.Drawing.Size(217, 21)
        Me.txtAutoreRilievo.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtAutoreRilievo, "Autore del sopralluogo")
        Me.txtAutoreRilievo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAutoreRilievo.WatermarkText = "Autore sopralluogo"
        '
        'txtC
        '
        Me.txtC.BackColor = System.Drawing.Color.White
        Me.txtC.ForeColor = System.Drawing.Color.Black
        Me.txtC.Location = New System.Drawing.Point(162, 37)
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(64, 21)
        Me.txtC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtC.TabIndex = 12
        Me.txtC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtC.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtC, "Potenza installata per il servizio di raffrescamento C")
        Me.txtC.ValoreMaxValidazione = 0.0R
        Me.txtC.ValoreMinValidazione = 0.0R
        '
        'txtH
        '
        Me.txtH.BackColor = System.Drawing.Color.White
        Me.txtH.ForeColor = System.Drawing.Color.Black
        Me.txtH.Location = New System.Drawing.Point(162, 10)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(64, 21)
        Me.txtH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtH.TabIndex = 11
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtH, "Potenza installata per il servizio di riscaldamento H")
        Me.txtH.ValoreMaxValidazione = 0.0R
        Me.txtH.ValoreMinValidazione = 0.0R
        '
        'txtMillesimi
        '
        Me.txtMillesimi.BackColor = System.Drawing.Color.White
        Me.txtMillesimi.ForeColor = System.Drawing.Color.Black
        Me.txtMillesimi.Location = New System.Drawing.Point(129, 202)
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.NumeroDecimali = 5
        Me.txtMillesimi.Size = New System.Drawing.Size(104, 21)
        Me.txtMillesimi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtMillesimi.TabIndex = 14
        Me.txtMillesimi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMillesimi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtMillesimi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtMillesimi, "Millesimi di proprietà")
        Me.txtMillesimi.ValoreMaxValidazione = 0.0R
        Me.txtMillesimi.ValoreMinValidazione = 0.0R
        '
        'TextBoxX1
        '
        Me.TextBoxX1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBoxX1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBoxX1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxX1.Border.Class = "TextBoxBorder"
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX1.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.TextBoxX1.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1.Location = New System.Drawing.Point(340, 200)
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.Size = New System.Drawing.Size(116, 21)
        Me.TextBoxX1.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.TextBoxX1, "Numero del certificato di potenza termica installata")
        Me.TextBoxX1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCodice.DisabledBackColor = System.Drawing.Color.White
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Location = New System.Drawing.Point(334, 21)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(124, 21)
        Me.txtCodice.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCodice, "Codice dell'unità immobiliare")
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCodice.WatermarkText = "Codice"
        '
        'btnArchivioAnagrafico1
        '
        Me.btnArchivioAnagrafico1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioAnagrafico1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioAnagrafico1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnArchivioAnagrafico1.Image = My.Resources.Resources.search_glyph
        Me.btnArchivioAnagrafico1.Location = New System.Drawing.Point(437, 15)
        Me.btnArchivioAnagrafico1.Name = "btnArchivioAnagrafico1"
        Me.btnArchivioAnagrafico1.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioAnagrafico1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioAnagrafico1.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.btnArchivioAnagrafico1, "Accedi all'archivio anagrafico")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnArchivioAnagrafico2
        '
        Me.btnArchivioAnagrafico2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioAnagrafico2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioAnagrafico2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnArchivioAnagrafico2.Image = My.Resources.Resources.search_glyph
        Me.btnArchivioAnagrafico2.Location = New System.Drawing.Point(437, 9)
        Me.btnArchivioAnagrafico2.Name = "btnArchivioAnagrafico2"
        Me.btnArchivioAnagrafico2.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioAnagrafico2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioAnagrafico2.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.btnArchivioAnagrafico2, "Accedi all'archivio anagrafico")
        '
        'chkCalcoloPotenzaAuto
        '
        Me.chkCalcoloPotenzaAuto.AutoSize = True
        Me.chkCalcoloPotenzaAuto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkCalcoloPotenzaAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCalcoloPotenzaAuto.Location = New System.Drawing.Point(266, 13)
        Me.chkCalcoloPotenzaAuto.Name = "chkCalcoloPotenzaAuto"
        Me.chkCalcoloPotenzaAuto.Size = New System.Drawing.Size(185, 16)
        Me.chkCalcoloPotenzaAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCalcoloPotenzaAuto.TabIndex = 34
        Me.chkCalcoloPotenzaAuto.Text = "Ricava dalle potenze dei terminali"
        Me.ToolTip1.SetToolTip(Me.chkCalcoloPotenzaAuto, "Seleziona tra inserimento manuale o calcolo automatico")
        '
        'txtV
        '
        Me.txtV.BackColor = System.Drawing.Color.White
        Me.txtV.ForeColor = System.Drawing.Color.Black
        Me.txtV.Location = New System.Drawing.Point(162, 64)
        Me.txtV.Name = "txtV"
        Me.txtV.Size = New System.Drawing.Size(64, 21)
        Me.txtV.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtV.TabIndex = 35
        Me.txtV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtV.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtV.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtV, "Portata d'aria per il servizio di ventilazione V")
        Me.txtV.ValoreMaxValidazione = 0.0R
        Me.txtV.ValoreMinValidazione = 0.0R
        '
        'cmbEdificio
        '
        Me.cmbEdificio.DisplayMember = "Text"
        Me.cmbEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbEdificio.FormattingEnabled = True
        Me.cmbEdificio.ItemHeight = 15
        Me.cmbEdificio.Location = New System.Drawing.Point(23, 48)
        Me.cmbEdificio.Name = "cmbEdificio"
        Me.cmbEdificio.Size = New System.Drawing.Size(435, 21)
        Me.cmbEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbEdificio.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.cmbEdificio, "Tipologia di unità immobiliare")
        '
        'txtFoglio
        '
        Me.txtFoglio.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtFoglio.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFoglio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFoglio.Border.Class = "TextBoxBorder"
        Me.txtFoglio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFoglio.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtFoglio.DisabledBackColor = System.Drawing.Color.White
        Me.txtFoglio.ForeColor = System.Drawing.Color.Black
        Me.txtFoglio.Location = New System.Drawing.Point(23, 115)
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.PreventEnterBeep = True
        Me.txtFoglio.Size = New System.Drawing.Size(82, 21)
        Me.txtFoglio.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtFoglio, "Riferimento catastale")
        Me.txtFoglio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFoglio.WatermarkText = "foglio"
        '
        'txtParticella
        '
        Me.txtParticella.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtParticella.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtParticella.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtParticella.Border.Class = "TextBoxBorder"
        Me.txtParticella.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtParticella.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtParticella.DisabledBackColor = System.Drawing.Color.White
        Me.txtParticella.ForeColor = System.Drawing.Color.Black
        Me.txtParticella.Location = New System.Drawing.Point(111, 115)
        Me.txtParticella.Name = "txtParticella"
        Me.txtParticella.PreventEnterBeep = True
        Me.txtParticella.Size = New System.Drawing.Size(82, 21)
        Me.txtParticella.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtParticella, "Riferimento catastale")
        Me.txtParticella.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtParticella.WatermarkText = "particella"
        '
        'txtSezAmm
        '
        Me.txtSezAmm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSezAmm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSezAmm.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSezAmm.Border.Class = "TextBoxBorder"
        Me.txtSezAmm.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSezAmm.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtSezAmm.DisabledBackColor = System.Drawing.Color.White
        Me.txtSezAmm.ForeColor = System.Drawing.Color.Black
        Me.txtSezAmm.Location = New System.Drawing.Point(287, 115)
        Me.txtSezAmm.Name = "txtSezAmm"
        Me.txtSezAmm.PreventEnterBeep = True
        Me.txtSezAmm.Size = New System.Drawing.Size(82, 21)
        Me.txtSezAmm.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtSezAmm, "Riferimento catastale")
        Me.txtSezAmm.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSezAmm.WatermarkText = "sez.amm."
        '
        'txtSezUrb
        '
        Me.txtSezUrb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSezUrb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSezUrb.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSezUrb.Border.Class = "TextBoxBorder"
        Me.txtSezUrb.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSezUrb.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtSezUrb.DisabledBackColor = System.Drawing.Color.White
        Me.txtSezUrb.ForeColor = System.Drawing.Color.Black
        Me.txtSezUrb.Location = New System.Drawing.Point(375, 115)
        Me.txtSezUrb.Name = "txtSezUrb"
        Me.txtSezUrb.PreventEnterBeep = True
        Me.txtSezUrb.Size = New System.Drawing.Size(82, 21)
        Me.txtSezUrb.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtSezUrb, "Riferimento catastale")
        Me.txtSezUrb.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSezUrb.WatermarkText = "sez.urb."
        '
        'txtSubalterno
        '
        Me.txtSubalterno.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSubalterno.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSubalterno.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSubalterno.Border.Class = "TextBoxBorder"
        Me.txtSubalterno.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSubalterno.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtSubalterno.DisabledBackColor = System.Drawing.Color.White
        Me.txtSubalterno.ForeColor = System.Drawing.Color.Black
        Me.txtSubalterno.Location = New System.Drawing.Point(199, 115)
        Me.txtSubalterno.Name = "txtSubalterno"
        Me.txtSubalterno.PreventEnterBeep = True
        Me.txtSubalterno.Size = New System.Drawing.Size(82, 21)
        Me.txtSubalterno.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtSubalterno, "Riferimento catastale")
        Me.txtSubalterno.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSubalterno.WatermarkText = "subalterno"
        '
        'txtSunetta
        '
        Me.txtSunetta.BackColor = System.Drawing.Color.White
        Me.txtSunetta.ForeColor = System.Drawing.Color.Black
        Me.txtSunetta.Location = New System.Drawing.Point(162, 13)
        Me.txtSunetta.Name = "txtSunetta"
        Me.txtSunetta.Size = New System.Drawing.Size(64, 21)
        Me.txtSunetta.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtSunetta.TabIndex = 0
        Me.txtSunetta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSunetta.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtSunetta.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtSunetta, "Potenza installata per il servizio di riscaldamento H")
        Me.txtSunetta.ValoreMaxValidazione = 0.0R
        Me.txtSunetta.ValoreMinValidazione = 0.0R
        '
        'txtSuLorda
        '
        Me.txtSuLorda.BackColor = System.Drawing.Color.White
        Me.txtSuLorda.ForeColor = System.Drawing.Color.Black
        Me.txtSuLorda.Location = New System.Drawing.Point(162, 40)
        Me.txtSuLorda.Name = "txtSuLorda"
        Me.txtSuLorda.Size = New System.Drawing.Size(64, 21)
        Me.txtSuLorda.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtSuLorda.TabIndex = 1
        Me.txtSuLorda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSuLorda.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtSuLorda.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtSuLorda, "Potenza installata per il servizio di riscaldamento H")
        Me.txtSuLorda.ValoreMaxValidazione = 0.0R
        Me.txtSuLorda.ValoreMinValidazione = 0.0R
        '
        'txtVn
        '
        Me.txtVn.BackColor = System.Drawing.Color.White
        Me.txtVn.ForeColor = System.Drawing.Color.Black
        Me.txtVn.Location = New System.Drawing.Point(162, 67)
        Me.txtVn.Name = "txtVn"
        Me.txtVn.Size = New System.Drawing.Size(64, 21)
        Me.txtVn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtVn.TabIndex = 2
        Me.txtVn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtVn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtVn, "Potenza installata per il servizio di riscaldamento H")
        Me.txtVn.ValoreMaxValidazione = 0.0R
        Me.txtVn.ValoreMinValidazione = 0.0R
        '
        'txtVlH
        '
        Me.txtVlH.BackColor = System.Drawing.Color.White
        Me.txtVlH.ForeColor = System.Drawing.Color.Black
        Me.txtVlH.Location = New System.Drawing.Point(437, 13)
        Me.txtVlH.Name = "txtVlH"
        Me.txtVlH.Size = New System.Drawing.Size(64, 21)
        Me.txtVlH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtVlH.TabIndex = 3
        Me.txtVlH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVlH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtVlH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtVlH, "Potenza installata per il servizio di riscaldamento H")
        Me.txtVlH.ValoreMaxValidazione = 0.0R
        Me.txtVlH.ValoreMinValidazione = 0.0R
        '
        'txtVLC
        '
        Me.txtVLC.BackColor = System.Drawing.Color.White
        Me.txtVLC.ForeColor = System.Drawing.Color.Black
        Me.txtVLC.Location = New System.Drawing.Point(437, 40)
        Me.txtVLC.Name = "txtVLC"
        Me.txtVLC.Size = New System.Drawing.Size(64, 21)
        Me.txtVLC.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtVLC.TabIndex = 4
        Me.txtVLC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVLC.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtVLC.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtVLC, "Potenza installata per il servizio di riscaldamento H")
        Me.txtVLC.ValoreMaxValidazione = 0.0R
        Me.txtVLC.ValoreMinValidazione = 0.0R
        '
        'txtSupDisp
        '
        Me.txtSupDisp.BackColor = System.Drawing.Color.White
        Me.txtSupDisp.ForeColor = System.Drawing.Color.Black
        Me.txtSupDisp.Location = New System.Drawing.Point(437, 67)
        Me.txtSupDisp.Name = "txtSupDisp"
        Me.txtSupDisp.Size = New System.Drawing.Size(64, 21)
        Me.txtSupDisp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtSupDisp.TabIndex = 5
        Me.txtSupDisp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSupDisp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtSupDisp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Valuta
        Me.ToolTip1.SetToolTip(Me.txtSupDisp, "Potenza installata per il servizio di riscaldamento H")
        Me.txtSupDisp.ValoreMaxValidazione = 0.0R
        Me.txtSupDisp.ValoreMinValidazione = 0.0R
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Data del sopralluogo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(20, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Servizio di riscaldamento"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Servizio di raffrescamento"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(232, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "W"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(232, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "W"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Millesimi proprietà"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(239, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Numero certificato"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(506, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(20, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(323, 13)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Foglio / Particella / Subalterno / Sez. Amministrativa / Sez. Urbana"
        '
        'tipTipo
        '
        Me.tipTipo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTipo.Image = CType(resources.GetObject("tipTipo.Image"), System.Drawing.Image)
        Me.tipTipo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipTipo.Location = New System.Drawing.Point(464, 78)
        Me.tipTipo.Name = "tipTipo"
        Me.tipTipo.Size = New System.Drawing.Size(16, 16)
        Me.tipTipo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipTipo.TabIndex = 36
        Me.tipTipo.TabStop = False
        '
        'PanelUI
        '
        Me.PanelUI.AutoSize = True
        Me.PanelUI.BackColor = System.Drawing.Color.White
        Me.PanelUI.Controls.Add(Me.chkGeo)
        Me.PanelUI.Controls.Add(Me.cmbCatCatastale)
        Me.PanelUI.Controls.Add(Me.txtSezUrb)
        Me.PanelUI.Controls.Add(Me.txtSezAmm)
        Me.PanelUI.Controls.Add(Me.txtSubalterno)
        Me.PanelUI.Controls.Add(Me.txtParticella)
        Me.PanelUI.Controls.Add(Me.txtFoglio)
        Me.PanelUI.Controls.Add(Me.cmbEdificio)
        Me.PanelUI.Controls.Add(Me.PictureBox1)
        Me.PanelUI.Controls.Add(Me.txtAppartamento)
        Me.PanelUI.Controls.Add(Me.tipTipo)
        Me.PanelUI.Controls.Add(Me.txtScala)
        Me.PanelUI.Controls.Add(Me.Label8)
        Me.PanelUI.Controls.Add(Me.txtCatasto)
        Me.PanelUI.Controls.Add(Me.txtAutoreRilievo)
        Me.PanelUI.Controls.Add(Me.txtPiano)
        Me.PanelUI.Controls.Add(Me.txtCodice)
        Me.PanelUI.Controls.Add(Me.cmbTipo)
        Me.PanelUI.Controls.Add(Me.TextBoxX1)
        Me.PanelUI.Controls.Add(Me.txtMillesimi)
        Me.PanelUI.Controls.Add(Me.txtInterno)
        Me.PanelUI.Controls.Add(Me.dataSoprall)
        Me.PanelUI.Controls.Add(Me.Label11)
        Me.PanelUI.Controls.Add(Me.Label1)
        Me.PanelUI.Controls.Add(Me.Label7)
        Me.PanelUI.Controls.Add(Me.Label6)
        Me.PanelUI.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUI.Location = New System.Drawing.Point(0, 26)
        Me.PanelUI.Name = "PanelUI"
        Me.PanelUI.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelUI.Size = New System.Drawing.Size(687, 259)
        Me.PanelUI.TabIndex = 37
        '
        'chkGeo
        '
        Me.chkGeo.AutoSize = True
        '
        '
        '
        Me.chkGeo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGeo.Location = New System.Drawing.Point(23, 230)
        Me.chkGeo.Name = "chkGeo"
        Me.chkGeo.Size = New System.Drawing.Size(181, 16)
        Me.chkGeo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkGeo.TabIndex = 38
        Me.chkGeo.Text = "Dati geometrici (non obbligatori)"
        '
        'cmbCatCatastale
        '
        Me.cmbCatCatastale.BackColor = System.Drawing.Color.White
        Me.cmbCatCatastale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbCatCatastale.Highlighted = False
        Me.cmbCatCatastale.Location = New System.Drawing.Point(127, 142)
        Me.cmbCatCatastale.MinimumSize = New System.Drawing.Size(0, 25)
        Me.cmbCatCatastale.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.ComboBox
        Me.cmbCatCatastale.Name = "cmbCatCatastale"
        Me.cmbCatCatastale.Size = New System.Drawing.Size(108, 25)
        Me.cmbCatCatastale.TabIndex = 11
        Me.cmbCatCatastale.TipVisibile = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(20, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Categoria catastale"
        '
        'PanelOccupante
        '
        Me.PanelOccupante.AutoSize = True
        Me.PanelOccupante.BackColor = System.Drawing.Color.White
        Me.PanelOccupante.Controls.Add(Me.LabelX2)
        Me.PanelOccupante.Controls.Add(Me.CtrPersonaOccupante)
        Me.PanelOccupante.Controls.Add(Me.chkOccupatoDaProprietario)
        Me.PanelOccupante.Controls.Add(Me.btnArchivioAnagrafico1)
        Me.PanelOccupante.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOccupante.Location = New System.Drawing.Point(0, 26)
        Me.PanelOccupante.Name = "PanelOccupante"
        Me.PanelOccupante.Size = New System.Drawing.Size(687, 170)
        Me.PanelOccupante.TabIndex = 38
        '
        'CtrPersonaOccupante
        '
        Me.CtrPersonaOccupante.BackColor = System.Drawing.Color.White
        Me.CtrPersonaOccupante.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersonaOccupante.Location = New System.Drawing.Point(23, 64)
        Me.CtrPersonaOccupante.Name = "CtrPersonaOccupante"
        Me.CtrPersonaOccupante.Persona = Nothing
        Me.CtrPersonaOccupante.Size = New System.Drawing.Size(444, 103)
        Me.CtrPersonaOccupante.TabIndex = 14
        Me.CtrPersonaOccupante.View = TERMOLOG.Contabilizzazione.ctrPersona.E_VIEW.SEMPLICE
        '
        'PanelProprietario
        '
        Me.PanelProprietario.AutoSize = True
        Me.PanelProprietario.BackColor = System.Drawing.Color.White
        Me.PanelProprietario.Controls.Add(Me.btnArchivioAnagrafico2)
        Me.PanelProprietario.Controls.Add(Me.LabelX3)
        Me.PanelProprietario.Controls.Add(Me.CtrPersonaProprietario)
        Me.PanelProprietario.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelProprietario.Location = New System.Drawing.Point(0, 196)
        Me.PanelProprietario.Name = "PanelProprietario"
        Me.PanelProprietario.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelProprietario.Size = New System.Drawing.Size(687, 202)
        Me.PanelProprietario.TabIndex = 39
        Me.PanelProprietario.Visible = False
        '
        'CtrPersonaProprietario
        '
        Me.CtrPersonaProprietario.BackColor = System.Drawing.Color.White
        Me.CtrPersonaProprietario.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrPersonaProprietario.Location = New System.Drawing.Point(23, 36)
        Me.CtrPersonaProprietario.Name = "CtrPersonaProprietario"
        Me.CtrPersonaProprietario.Persona = Nothing
        Me.CtrPersonaProprietario.Size = New System.Drawing.Size(444, 153)
        Me.CtrPersonaProprietario.TabIndex = 15
        Me.CtrPersonaProprietario.View = TERMOLOG.Contabilizzazione.ctrPersona.E_VIEW.DETAILS
        '
        'ExpandablePanelPotenze
        '
        Me.ExpandablePanelPotenze.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelPotenze.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPotenze.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPotenze.Controls.Add(Me.PanelPotenzeInstallate)
        Me.ExpandablePanelPotenze.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPotenze.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPotenze.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPotenze.Location = New System.Drawing.Point(0, 683)
        Me.ExpandablePanelPotenze.Name = "ExpandablePanelPotenze"
        Me.ExpandablePanelPotenze.Size = New System.Drawing.Size(687, 124)
        '
        '
        '
        Me.ExpandablePanelPotenze.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenze.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenze.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPotenze.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPotenze.Style.GradientAngle = 90
        Me.ExpandablePanelPotenze.TabIndex = 40
        '
        '
        '
        Me.ExpandablePanelPotenze.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenze.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenze.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPotenze.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPotenze.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPotenze.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPotenze.TitleText = "Potenze installate"
        '
        'PanelPotenzeInstallate
        '
        Me.PanelPotenzeInstallate.AutoSize = True
        Me.PanelPotenzeInstallate.BackColor = System.Drawing.Color.White
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label9)
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label10)
        Me.PanelPotenzeInstallate.Controls.Add(Me.txtV)
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label2)
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label3)
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label5)
        Me.PanelPotenzeInstallate.Controls.Add(Me.chkCalcoloPotenzaAuto)
        Me.PanelPotenzeInstallate.Controls.Add(Me.Label4)
        Me.PanelPotenzeInstallate.Controls.Add(Me.txtC)
        Me.PanelPotenzeInstallate.Controls.Add(Me.txtH)
        Me.PanelPotenzeInstallate.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPotenzeInstallate.Location = New System.Drawing.Point(0, 26)
        Me.PanelPotenzeInstallate.Name = "PanelPotenzeInstallate"
        Me.PanelPotenzeInstallate.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelPotenzeInstallate.Size = New System.Drawing.Size(687, 98)
        Me.PanelPotenzeInstallate.TabIndex = 38
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(20, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Servizio di ventilazione"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(232, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "m³/h"
        '
        'ExpandablePanelUI
        '
        Me.ExpandablePanelUI.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelUI.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelUI.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelUI.Controls.Add(Me.PanelUI)
        Me.ExpandablePanelUI.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelUI.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelUI.HideControlsWhenCollapsed = True
        Me.ExpandablePanelUI.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelUI.Name = "ExpandablePanelUI"
        Me.ExpandablePanelUI.Size = New System.Drawing.Size(687, 285)
        '
        '
        '
        Me.ExpandablePanelUI.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelUI.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelUI.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelUI.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelUI.Style.GradientAngle = 90
        Me.ExpandablePanelUI.TabIndex = 44
        '
        '
        '
        Me.ExpandablePanelUI.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelUI.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelUI.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelUI.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelUI.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelUI.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelUI.TitleText = "Unità immobiliare"
        '
        'ExpandablePanelPersone
        '
        Me.ExpandablePanelPersone.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelPersone.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPersone.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPersone.Controls.Add(Me.PanelProprietario)
        Me.ExpandablePanelPersone.Controls.Add(Me.PanelOccupante)
        Me.ExpandablePanelPersone.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPersone.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPersone.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPersone.Location = New System.Drawing.Point(0, 285)
        Me.ExpandablePanelPersone.Name = "ExpandablePanelPersone"
        Me.ExpandablePanelPersone.Size = New System.Drawing.Size(687, 398)
        '
        '
        '
        Me.ExpandablePanelPersone.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPersone.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPersone.Style.GradientAngle = 90
        Me.ExpandablePanelPersone.TabIndex = 48
        '
        '
        '
        Me.ExpandablePanelPersone.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPersone.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPersone.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPersone.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPersone.TitleText = "Occupante e Proprietario"
        '
        'ExpandablePanelGeometria
        '
        Me.ExpandablePanelGeometria.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelGeometria.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelGeometria.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelGeometria.Controls.Add(Me.Panel1)
        Me.ExpandablePanelGeometria.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeometria.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelGeometria.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeometria.Location = New System.Drawing.Point(0, 807)
        Me.ExpandablePanelGeometria.Name = "ExpandablePanelGeometria"
        Me.ExpandablePanelGeometria.Size = New System.Drawing.Size(687, 127)
        '
        '
        '
        Me.ExpandablePanelGeometria.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelGeometria.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeometria.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelGeometria.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeometria.Style.GradientAngle = 90
        Me.ExpandablePanelGeometria.TabIndex = 55
        '
        '
        '
        Me.ExpandablePanelGeometria.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelGeometria.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeometria.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeometria.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeometria.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelGeometria.TitleText = "Geometria"
        Me.ExpandablePanelGeometria.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.txtVLC)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtSupDisp)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtVlH)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtVn)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtSuLorda)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtSunetta)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(687, 101)
        Me.Panel1.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(295, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(114, 13)
        Me.Label22.TabIndex = 46
        Me.Label22.Text = "Superficie disperdente"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(295, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(125, 13)
        Me.Label20.TabIndex = 43
        Me.Label20.Text = "Volume lordo raffrescato"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(507, 42)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(20, 13)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "m³"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(295, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 13)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Volume lordo riscaldato"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(507, 15)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(20, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "m³"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(20, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Volume netto"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(232, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "m³"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(20, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 13)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Superficie utile lorda"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(507, 69)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(20, 13)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "m²"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(232, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "m²"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Superficie utile netta"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(232, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "m²"
        '
        'ctrAppartamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(620, 620)
        Me.Controls.Add(Me.ExpandablePanelGeometria)
        Me.Controls.Add(Me.ExpandablePanelPotenze)
        Me.Controls.Add(Me.ExpandablePanelPersone)
        Me.Controls.Add(Me.ExpandablePanelUI)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrAppartamento"
        Me.Size = New System.Drawing.Size(687, 714)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUI.ResumeLayout(False)
        Me.PanelUI.PerformLayout()
        Me.PanelOccupante.ResumeLayout(False)
        Me.PanelOccupante.PerformLayout()
        Me.PanelProprietario.ResumeLayout(False)
        Me.ExpandablePanelPotenze.ResumeLayout(False)
        Me.ExpandablePanelPotenze.PerformLayout()
        Me.PanelPotenzeInstallate.ResumeLayout(False)
        Me.PanelPotenzeInstallate.PerformLayout()
        Me.ExpandablePanelUI.ResumeLayout(False)
        Me.ExpandablePanelUI.PerformLayout()
        Me.ExpandablePanelPersone.ResumeLayout(False)
        Me.ExpandablePanelPersone.PerformLayout()
        Me.ExpandablePanelGeometria.ResumeLayout(False)
        Me.ExpandablePanelGeometria.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPiano As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtScala As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAppartamento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents CtrPersonaProprietario As TERMOLOG.Contabilizzazione.ctrPersona
    Friend WithEvents chkOccupatoDaProprietario As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrPersonaOccupante As TERMOLOG.Contabilizzazione.ctrPersona
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dataSoprall As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtC As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtInterno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCatasto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAutoreRilievo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents txtMillesimi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnArchivioAnagrafico1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnArchivioAnagrafico2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkCalcoloPotenzaAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tipTipo As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelUI As System.Windows.Forms.Panel
    Friend WithEvents PanelOccupante As System.Windows.Forms.Panel
    Friend WithEvents PanelProprietario As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelPotenze As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelUI As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelPersone As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtV As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelPotenzeInstallate As System.Windows.Forms.Panel
    Friend WithEvents txtSezUrb As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSezAmm As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtParticella As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFoglio As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents cmbCatCatastale As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtSubalterno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelGeometria As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtVLC As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtSupDisp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtVlH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txtVn As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtSuLorda As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtSunetta As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkGeo As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
