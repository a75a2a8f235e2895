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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtSezUrb = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSezAmm = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSubalterno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtParticella = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFoglio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtAppartamento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtScala = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAutoreRilievo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPiano = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtInterno = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMillesimi = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbCatCatastale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOccupatoDaProprietario = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPOD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbPartecipa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PanelAnagrafica = New System.Windows.Forms.Panel()
        Me.PanelProprietario = New System.Windows.Forms.Panel()
        Me.PanelProprietarioTitolo = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelLocatario = New System.Windows.Forms.Panel()
        Me.PanelLocatarioTitolo = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnNuovoEdificio = New DevComponents.DotNetBar.ButtonX()
        Me.dataSoprall = New RensaTra.Controlli.LogicalDatePicker(Me.components)
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.PanelAnagrafica.SuspendLayout()
        Me.PanelProprietario.SuspendLayout()
        Me.PanelProprietarioTitolo.SuspendLayout()
        Me.PanelLocatario.SuspendLayout()
        Me.PanelLocatarioTitolo.SuspendLayout()
        Me.SuspendLayout()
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
        Me.txtSezUrb.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSezUrb.ForeColor = System.Drawing.Color.Black
        Me.txtSezUrb.Location = New System.Drawing.Point(368, 148)
        Me.txtSezUrb.Name = "txtSezUrb"
        Me.txtSezUrb.PreventEnterBeep = True
        Me.txtSezUrb.Size = New System.Drawing.Size(82, 25)
        Me.txtSezUrb.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtSezUrb, "Sezione urbana")
        Me.txtSezUrb.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtSezUrb.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtSezUrb.WatermarkText = "sez.urb."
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
        Me.txtSezAmm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSezAmm.ForeColor = System.Drawing.Color.Black
        Me.txtSezAmm.Location = New System.Drawing.Point(280, 148)
        Me.txtSezAmm.Name = "txtSezAmm"
        Me.txtSezAmm.PreventEnterBeep = True
        Me.txtSezAmm.Size = New System.Drawing.Size(82, 25)
        Me.txtSezAmm.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtSezAmm, "Sezione amministrativa")
        Me.txtSezAmm.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtSezAmm.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtSezAmm.WatermarkText = "sez.amm."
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
        Me.txtSubalterno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSubalterno.ForeColor = System.Drawing.Color.Black
        Me.txtSubalterno.Location = New System.Drawing.Point(192, 148)
        Me.txtSubalterno.Name = "txtSubalterno"
        Me.txtSubalterno.PreventEnterBeep = True
        Me.txtSubalterno.Size = New System.Drawing.Size(82, 25)
        Me.txtSubalterno.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtSubalterno, "Subalterno")
        Me.txtSubalterno.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtSubalterno.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtSubalterno.WatermarkText = "subalterno"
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
        Me.txtParticella.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtParticella.ForeColor = System.Drawing.Color.Black
        Me.txtParticella.Location = New System.Drawing.Point(104, 148)
        Me.txtParticella.Name = "txtParticella"
        Me.txtParticella.PreventEnterBeep = True
        Me.txtParticella.Size = New System.Drawing.Size(82, 25)
        Me.txtParticella.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtParticella, "Particella")
        Me.txtParticella.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtParticella.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtParticella.WatermarkText = "particella"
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
        Me.txtFoglio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFoglio.ForeColor = System.Drawing.Color.Black
        Me.txtFoglio.Location = New System.Drawing.Point(16, 148)
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.PreventEnterBeep = True
        Me.txtFoglio.Size = New System.Drawing.Size(82, 25)
        Me.txtFoglio.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtFoglio, "Foglio")
        Me.txtFoglio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtFoglio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtFoglio.WatermarkText = "foglio"
        '
        'cmbEdificio
        '
        Me.cmbEdificio.DisplayMember = "Text"
        Me.cmbEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdificio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbEdificio.FormattingEnabled = True
        Me.cmbEdificio.ItemHeight = 19
        Me.cmbEdificio.Location = New System.Drawing.Point(16, 60)
        Me.cmbEdificio.Name = "cmbEdificio"
        Me.cmbEdificio.Size = New System.Drawing.Size(435, 25)
        Me.cmbEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbEdificio.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbEdificio, "Edificio di appartenenza")
        Me.cmbEdificio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbEdificio.WatermarkText = "Edificio"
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
        Me.txtAppartamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAppartamento.ForeColor = System.Drawing.Color.Black
        Me.txtAppartamento.Location = New System.Drawing.Point(16, 16)
        Me.txtAppartamento.Name = "txtAppartamento"
        Me.txtAppartamento.PreventEnterBeep = True
        Me.txtAppartamento.Size = New System.Drawing.Size(305, 25)
        Me.txtAppartamento.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAppartamento, "Nome dell'unità immobiliare")
        Me.txtAppartamento.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtAppartamento.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAppartamento.WatermarkText = "Nome dell'unità immobiliare"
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
        Me.txtScala.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtScala.ForeColor = System.Drawing.Color.Black
        Me.txtScala.Location = New System.Drawing.Point(16, 104)
        Me.txtScala.Name = "txtScala"
        Me.txtScala.PreventEnterBeep = True
        Me.txtScala.Size = New System.Drawing.Size(82, 25)
        Me.txtScala.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtScala, "Scala")
        Me.txtScala.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtScala.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtScala.WatermarkText = "Scala"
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
        Me.txtAutoreRilievo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAutoreRilievo.ForeColor = System.Drawing.Color.Black
        Me.txtAutoreRilievo.Location = New System.Drawing.Point(16, 236)
        Me.txtAutoreRilievo.Name = "txtAutoreRilievo"
        Me.txtAutoreRilievo.PreventEnterBeep = True
        Me.txtAutoreRilievo.Size = New System.Drawing.Size(282, 25)
        Me.txtAutoreRilievo.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtAutoreRilievo, "Autore del sopralluogo ")
        Me.txtAutoreRilievo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtAutoreRilievo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAutoreRilievo.WatermarkText = "Autore sopralluogo e data"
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
        Me.txtPiano.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPiano.ForeColor = System.Drawing.Color.Black
        Me.txtPiano.Location = New System.Drawing.Point(104, 104)
        Me.txtPiano.MaxLength = 3
        Me.txtPiano.Name = "txtPiano"
        Me.txtPiano.PreventEnterBeep = True
        Me.txtPiano.Size = New System.Drawing.Size(69, 25)
        Me.txtPiano.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtPiano, "Piano")
        Me.txtPiano.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPiano.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtPiano.WatermarkText = "Piano"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 19
        Me.cmbTipo.Location = New System.Drawing.Point(247, 104)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(204, 25)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipo.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo di unità immobiliare")
        Me.cmbTipo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbTipo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipo.WatermarkText = "Tipo"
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
        Me.txtInterno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtInterno.ForeColor = System.Drawing.Color.Black
        Me.txtInterno.Location = New System.Drawing.Point(177, 104)
        Me.txtInterno.MaxLength = 3
        Me.txtInterno.Name = "txtInterno"
        Me.txtInterno.PreventEnterBeep = True
        Me.txtInterno.Size = New System.Drawing.Size(64, 25)
        Me.txtInterno.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtInterno, "Interno")
        Me.txtInterno.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtInterno.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtInterno.WatermarkText = "Interno"
        '
        'txtMillesimi
        '
        Me.txtMillesimi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtMillesimi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtMillesimi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtMillesimi.Border.Class = "TextBoxBorder"
        Me.txtMillesimi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMillesimi.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtMillesimi.DisabledBackColor = System.Drawing.Color.White
        Me.txtMillesimi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtMillesimi.ForeColor = System.Drawing.Color.Black
        Me.txtMillesimi.Location = New System.Drawing.Point(16, 280)
        Me.txtMillesimi.Name = "txtMillesimi"
        Me.txtMillesimi.PreventEnterBeep = True
        Me.txtMillesimi.Size = New System.Drawing.Size(116, 25)
        Me.txtMillesimi.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtMillesimi, "Millesimi dell'appartamento")
        Me.txtMillesimi.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtMillesimi.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtMillesimi.WatermarkText = "Millesimi"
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
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Location = New System.Drawing.Point(327, 16)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(124, 25)
        Me.txtCodice.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCodice, "Codice facoltativo dell'unità")
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCodice.WatermarkText = "Codice"
        '
        'cmbCatCatastale
        '
        Me.cmbCatCatastale.DisplayMember = "Text"
        Me.cmbCatCatastale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCatCatastale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCatCatastale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCatCatastale.ForeColor = System.Drawing.Color.Black
        Me.cmbCatCatastale.FormattingEnabled = True
        Me.cmbCatCatastale.ItemHeight = 19
        Me.cmbCatCatastale.Location = New System.Drawing.Point(16, 192)
        Me.cmbCatCatastale.Name = "cmbCatCatastale"
        Me.cmbCatCatastale.Size = New System.Drawing.Size(435, 25)
        Me.cmbCatCatastale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCatCatastale.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmbCatCatastale, "Categoria catastale")
        Me.cmbCatCatastale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbCatCatastale.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbCatCatastale.WatermarkText = "Categoria catastale"
        '
        'chkOccupatoDaProprietario
        '
        Me.chkOccupatoDaProprietario.AutoSize = True
        '
        '
        '
        Me.chkOccupatoDaProprietario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOccupatoDaProprietario.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkOccupatoDaProprietario.Location = New System.Drawing.Point(16, 407)
        Me.chkOccupatoDaProprietario.Name = "chkOccupatoDaProprietario"
        Me.chkOccupatoDaProprietario.Size = New System.Drawing.Size(298, 20)
        Me.chkOccupatoDaProprietario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkOccupatoDaProprietario.TabIndex = 19
        Me.chkOccupatoDaProprietario.Text = "L'unità immobiliare è occupata dal proprietario"
        Me.ToolTip1.SetToolTip(Me.chkOccupatoDaProprietario, "Seleziona se nell'unità immobiliare il proprietario e l'inquilino sono la stessa " & _
        "persona")
        '
        'txtPOD
        '
        Me.txtPOD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPOD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPOD.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPOD.Border.Class = "TextBoxBorder"
        Me.txtPOD.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPOD.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtPOD.DisabledBackColor = System.Drawing.Color.White
        Me.txtPOD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPOD.ForeColor = System.Drawing.Color.Black
        Me.txtPOD.Location = New System.Drawing.Point(16, 321)
        Me.txtPOD.MaxLength = 15
        Me.txtPOD.Name = "txtPOD"
        Me.txtPOD.PreventEnterBeep = True
        Me.txtPOD.Size = New System.Drawing.Size(116, 25)
        Me.txtPOD.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtPOD, "Codice POD: Codice alfanumerico composto da 14 o 15 che identifica contatore e fo" & _
        "rnitura della luce (es. IT001E00000000)")
        Me.txtPOD.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPOD.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtPOD.WatermarkText = "CODICE POD"
        '
        'cmbPartecipa
        '
        Me.cmbPartecipa.DisplayMember = "Text"
        Me.cmbPartecipa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPartecipa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPartecipa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbPartecipa.ForeColor = System.Drawing.Color.Black
        Me.cmbPartecipa.FormattingEnabled = True
        Me.cmbPartecipa.ItemHeight = 19
        Me.cmbPartecipa.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbPartecipa.Location = New System.Drawing.Point(16, 364)
        Me.cmbPartecipa.Name = "cmbPartecipa"
        Me.cmbPartecipa.Size = New System.Drawing.Size(435, 25)
        Me.cmbPartecipa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPartecipa.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmbPartecipa, "Partecipa oppure no alla comunità energetica")
        Me.cmbPartecipa.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cmbPartecipa.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbPartecipa.WatermarkText = "Partecipante, non partecipante"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Partecipante alla comunità"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Non partecipa, ma autorizza la lettura dei propri consumi"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'PanelAnagrafica
        '
        Me.PanelAnagrafica.AutoSize = True
        Me.PanelAnagrafica.Controls.Add(Me.PanelProprietario)
        Me.PanelAnagrafica.Controls.Add(Me.PanelLocatario)
        Me.PanelAnagrafica.Location = New System.Drawing.Point(16, 433)
        Me.PanelAnagrafica.Name = "PanelAnagrafica"
        Me.PanelAnagrafica.Size = New System.Drawing.Size(585, 403)
        Me.PanelAnagrafica.TabIndex = 19
        '
        'PanelProprietario
        '
        Me.PanelProprietario.AutoSize = True
        Me.PanelProprietario.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelProprietario.Controls.Add(Me.PanelProprietarioTitolo)
        Me.PanelProprietario.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelProprietario.Location = New System.Drawing.Point(0, 40)
        Me.PanelProprietario.Name = "PanelProprietario"
        Me.PanelProprietario.Size = New System.Drawing.Size(585, 24)
        Me.PanelProprietario.TabIndex = 8
        Me.PanelProprietario.Visible = False
        '
        'PanelProprietarioTitolo
        '
        Me.PanelProprietarioTitolo.Controls.Add(Me.LinkLabel1)
        Me.PanelProprietarioTitolo.Controls.Add(Me.Label1)
        Me.PanelProprietarioTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelProprietarioTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelProprietarioTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelProprietarioTitolo.Name = "PanelProprietarioTitolo"
        Me.PanelProprietarioTitolo.Size = New System.Drawing.Size(585, 24)
        Me.PanelProprietarioTitolo.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(525, 7)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(46, 13)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "0"
        Me.LinkLabel1.Text = "Più dati"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Proprietario"
        '
        'PanelLocatario
        '
        Me.PanelLocatario.AutoSize = True
        Me.PanelLocatario.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelLocatario.Controls.Add(Me.PanelLocatarioTitolo)
        Me.PanelLocatario.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLocatario.Location = New System.Drawing.Point(0, 0)
        Me.PanelLocatario.Name = "PanelLocatario"
        Me.PanelLocatario.Size = New System.Drawing.Size(585, 40)
        Me.PanelLocatario.TabIndex = 9
        '
        'PanelLocatarioTitolo
        '
        Me.PanelLocatarioTitolo.Controls.Add(Me.LinkLabel2)
        Me.PanelLocatarioTitolo.Controls.Add(Me.Label2)
        Me.PanelLocatarioTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelLocatarioTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLocatarioTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelLocatarioTitolo.Name = "PanelLocatarioTitolo"
        Me.PanelLocatarioTitolo.Size = New System.Drawing.Size(585, 40)
        Me.PanelLocatarioTitolo.TabIndex = 0
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(525, 20)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(46, 13)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Tag = "0"
        Me.LinkLabel2.Text = "Più dati"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Occupante"
        '
        'btnNuovoEdificio
        '
        Me.btnNuovoEdificio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovoEdificio.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovoEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovoEdificio.FocusCuesEnabled = False
        Me.btnNuovoEdificio.Location = New System.Drawing.Point(457, 61)
        Me.btnNuovoEdificio.Name = "btnNuovoEdificio"
        Me.btnNuovoEdificio.Size = New System.Drawing.Size(38, 25)
        Me.btnNuovoEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovoEdificio.Symbol = "57672"
        Me.btnNuovoEdificio.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnNuovoEdificio.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovoEdificio.TabIndex = 3
        '
        'dataSoprall
        '
        Me.dataSoprall.CalendarFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataSoprall.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataSoprall.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataSoprall.Location = New System.Drawing.Point(304, 236)
        Me.dataSoprall.Name = "dataSoprall"
        Me.dataSoprall.Size = New System.Drawing.Size(147, 25)
        Me.dataSoprall.TabIndex = 15
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Non partecipa e non autorizza la lettura dei proprio consumi"
        '
        'ctrAppartamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.dataSoprall)
        Me.Controls.Add(Me.cmbPartecipa)
        Me.Controls.Add(Me.btnNuovoEdificio)
        Me.Controls.Add(Me.PanelAnagrafica)
        Me.Controls.Add(Me.txtPOD)
        Me.Controls.Add(Me.chkOccupatoDaProprietario)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtSezUrb)
        Me.Controls.Add(Me.txtSezAmm)
        Me.Controls.Add(Me.txtSubalterno)
        Me.Controls.Add(Me.txtParticella)
        Me.Controls.Add(Me.txtFoglio)
        Me.Controls.Add(Me.cmbCatCatastale)
        Me.Controls.Add(Me.cmbEdificio)
        Me.Controls.Add(Me.txtAppartamento)
        Me.Controls.Add(Me.txtScala)
        Me.Controls.Add(Me.txtAutoreRilievo)
        Me.Controls.Add(Me.txtPiano)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.txtMillesimi)
        Me.Controls.Add(Me.txtInterno)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAppartamento"
        Me.Size = New System.Drawing.Size(542, 713)
        Me.ToolTip1.SetToolTip(Me, "Codice POD del contatore elettricità")
        Me.PanelAnagrafica.ResumeLayout(False)
        Me.PanelAnagrafica.PerformLayout()
        Me.PanelProprietario.ResumeLayout(False)
        Me.PanelProprietarioTitolo.ResumeLayout(False)
        Me.PanelProprietarioTitolo.PerformLayout()
        Me.PanelLocatario.ResumeLayout(False)
        Me.PanelLocatarioTitolo.ResumeLayout(False)
        Me.PanelLocatarioTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSezUrb As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSezAmm As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSubalterno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtParticella As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFoglio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtAppartamento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtScala As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAutoreRilievo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPiano As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtInterno As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMillesimi As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbCatCatastale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkOccupatoDaProprietario As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtPOD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelAnagrafica As System.Windows.Forms.Panel
    Friend WithEvents PanelLocatario As System.Windows.Forms.Panel
    Friend WithEvents PanelLocatarioTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelProprietario As System.Windows.Forms.Panel
    Friend WithEvents PanelProprietarioTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnNuovoEdificio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbPartecipa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents dataSoprall As RensaTra.Controlli.LogicalDatePicker
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
End Class
