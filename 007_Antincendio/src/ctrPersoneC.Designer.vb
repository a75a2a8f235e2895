<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersoneC
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        Me.NProtocollo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.labelTitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Impresa_PEC = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_mail = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_RagioneSociale = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_qualita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Installatore_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Installatore_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Impresa_Settore = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Impresa_PIVA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_CCIAA_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_CCIAA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Altri_casi = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.labelSottotitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.btnSelezionaPersona = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioPersone = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnSelezionaImpresa = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioImprese = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.SuspendLayout()
        'NProtocollo
        Me.NProtocollo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NProtocollo.Border.Class = "TextBoxBorder"
        Me.NProtocollo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.NProtocollo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.NProtocollo.Location = New System.Drawing.Point(153, 10)
        Me.NProtocollo.Name = "NProtocollo"
        Me.NProtocollo.PreventEnterBeep = True
        Me.NProtocollo.Size = New System.Drawing.Size(81, 21)
        Me.NProtocollo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.NProtocollo.TabIndex = 0
        Me.NProtocollo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.NProtocollo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.NProtocollo.ValoreMaxValidazione = 0R
        Me.NProtocollo.ValoreMinValidazione = 0R
        Me.NProtocollo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'labelTitolo
        Me.labelTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelTitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.labelTitolo.Location = New System.Drawing.Point(15, 43)
        Me.labelTitolo.Name = "labelTitolo"
        Me.labelTitolo.Size = New System.Drawing.Size(874, 19)
        Me.labelTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelTitolo.TabIndex = 56
        Me.labelTitolo.Text = "DICHIARAZIONE DI CORRETTA INSTALLAZIONE E FUNZIONAMENTO DELL’ IMPIANTO (1) "
        Me.labelTitolo.TextAlignment = System.Drawing.StringAlignment.Center
        'LogicalLabel5
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 12)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(131, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 55
        Me.LogicalLabel5.Text = "Rif. Pratica VV.F. n."
        'LogicalLabel4
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 207)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(86, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 54
        Me.LogicalLabel4.Text = "con sede in "
        'LogicalLabel2
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 179)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(80, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 52
        Me.LogicalLabel2.Text = "dell'impresa"
        'LogicalLabel1
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(384, 152)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(124, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 51
        Me.LogicalLabel1.Text = "nella sua qualità di"
        'Impresa_PEC
        Me.Impresa_PEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_PEC.Border.Class = "TextBoxBorder"
        Me.Impresa_PEC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_PEC.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PEC.Location = New System.Drawing.Point(424, 259)
        Me.Impresa_PEC.Name = "Impresa_PEC"
        Me.Impresa_PEC.PreventEnterBeep = True
        Me.Impresa_PEC.Size = New System.Drawing.Size(465, 21)
        Me.Impresa_PEC.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_PEC.TabIndex = 23
        Me.Impresa_PEC.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_PEC.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_PEC.ValoreMaxValidazione = 0R
        Me.Impresa_PEC.ValoreMinValidazione = 0R
        Me.Impresa_PEC.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PEC.WatermarkText = "indirizzo di posta elettronica certificata"
        'Impresa_mail
        Me.Impresa_mail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_mail.Border.Class = "TextBoxBorder"
        Me.Impresa_mail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_mail.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_mail.Location = New System.Drawing.Point(15, 259)
        Me.Impresa_mail.Name = "Impresa_mail"
        Me.Impresa_mail.PreventEnterBeep = True
        Me.Impresa_mail.Size = New System.Drawing.Size(403, 21)
        Me.Impresa_mail.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_mail.TabIndex = 22
        Me.Impresa_mail.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_mail.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_mail.ValoreMaxValidazione = 0R
        Me.Impresa_mail.ValoreMinValidazione = 0R
        Me.Impresa_mail.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_mail.WatermarkText = "indirizzo di posta elettronica"
        'Impresa_Telefono
        Me.Impresa_Telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Telefono.Border.Class = "TextBoxBorder"
        Me.Impresa_Telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Telefono.Location = New System.Drawing.Point(605, 232)
        Me.Impresa_Telefono.Name = "Impresa_Telefono"
        Me.Impresa_Telefono.PreventEnterBeep = True
        Me.Impresa_Telefono.Size = New System.Drawing.Size(284, 21)
        Me.Impresa_Telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Telefono.TabIndex = 21
        Me.Impresa_Telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Telefono.ValoreMaxValidazione = 0R
        Me.Impresa_Telefono.ValoreMinValidazione = 0R
        Me.Impresa_Telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Telefono.WatermarkText = "telefono"
        'Impresa_CAP
        Me.Impresa_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_CAP.Border.Class = "TextBoxBorder"
        Me.Impresa_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CAP.Location = New System.Drawing.Point(801, 205)
        Me.Impresa_CAP.Name = "Impresa_CAP"
        Me.Impresa_CAP.PreventEnterBeep = True
        Me.Impresa_CAP.Size = New System.Drawing.Size(88, 21)
        Me.Impresa_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_CAP.TabIndex = 18
        Me.Impresa_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_CAP.ValoreMaxValidazione = 0R
        Me.Impresa_CAP.ValoreMinValidazione = 0R
        Me.Impresa_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CAP.WatermarkText = "c.a.p."
        'Impresa_Civico
        Me.Impresa_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Civico.Border.Class = "TextBoxBorder"
        Me.Impresa_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Civico.Location = New System.Drawing.Point(706, 205)
        Me.Impresa_Civico.Name = "Impresa_Civico"
        Me.Impresa_Civico.PreventEnterBeep = True
        Me.Impresa_Civico.Size = New System.Drawing.Size(89, 21)
        Me.Impresa_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Civico.TabIndex = 17
        Me.Impresa_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Civico.ValoreMaxValidazione = 0R
        Me.Impresa_Civico.ValoreMinValidazione = 0R
        Me.Impresa_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Civico.WatermarkText = "n. civico"
        'Impresa_Provincia
        Me.Impresa_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Provincia.Border.Class = "TextBoxBorder"
        Me.Impresa_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Provincia.Location = New System.Drawing.Point(514, 232)
        Me.Impresa_Provincia.Name = "Impresa_Provincia"
        Me.Impresa_Provincia.PreventEnterBeep = True
        Me.Impresa_Provincia.Size = New System.Drawing.Size(85, 21)
        Me.Impresa_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Provincia.TabIndex = 20
        Me.Impresa_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Provincia.ValoreMaxValidazione = 0R
        Me.Impresa_Provincia.ValoreMinValidazione = 0R
        Me.Impresa_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Provincia.WatermarkText = "provincia"
        'Impresa_Comune
        Me.Impresa_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Comune.Border.Class = "TextBoxBorder"
        Me.Impresa_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Comune.Location = New System.Drawing.Point(15, 232)
        Me.Impresa_Comune.Name = "Impresa_Comune"
        Me.Impresa_Comune.PreventEnterBeep = True
        Me.Impresa_Comune.Size = New System.Drawing.Size(493, 21)
        Me.Impresa_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Comune.TabIndex = 19
        Me.Impresa_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Comune.ValoreMaxValidazione = 0R
        Me.Impresa_Comune.ValoreMinValidazione = 0R
        Me.Impresa_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Comune.WatermarkText = "comune"
        'Impresa_Indirizzo
        Me.Impresa_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Impresa_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Indirizzo.Location = New System.Drawing.Point(116, 205)
        Me.Impresa_Indirizzo.Name = "Impresa_Indirizzo"
        Me.Impresa_Indirizzo.PreventEnterBeep = True
        Me.Impresa_Indirizzo.Size = New System.Drawing.Size(584, 21)
        Me.Impresa_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Indirizzo.TabIndex = 16
        Me.Impresa_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Indirizzo.ValoreMaxValidazione = 0R
        Me.Impresa_Indirizzo.ValoreMinValidazione = 0R
        Me.Impresa_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Indirizzo.WatermarkText = "indirizzo"
        'Impresa_RagioneSociale
        Me.Impresa_RagioneSociale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_RagioneSociale.Border.Class = "TextBoxBorder"
        Me.Impresa_RagioneSociale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_RagioneSociale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_RagioneSociale.Location = New System.Drawing.Point(116, 177)
        Me.Impresa_RagioneSociale.Name = "Impresa_RagioneSociale"
        Me.Impresa_RagioneSociale.PreventEnterBeep = True
        Me.Impresa_RagioneSociale.Size = New System.Drawing.Size(235, 21)
        Me.Impresa_RagioneSociale.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_RagioneSociale.TabIndex = 12
        Me.Impresa_RagioneSociale.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_RagioneSociale.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_RagioneSociale.ValoreMaxValidazione = 0R
        Me.Impresa_RagioneSociale.ValoreMinValidazione = 0R
        Me.Impresa_RagioneSociale.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_RagioneSociale.WatermarkText = "ragione sociale"
        'Installatore_qualita
        Me.Installatore_qualita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_qualita.Border.Class = "TextBoxBorder"
        Me.Installatore_qualita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_qualita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_qualita.Location = New System.Drawing.Point(514, 151)
        Me.Installatore_qualita.Name = "Installatore_qualita"
        Me.Installatore_qualita.PreventEnterBeep = True
        Me.Installatore_qualita.Size = New System.Drawing.Size(375, 21)
        Me.Installatore_qualita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_qualita.TabIndex = 11
        Me.Installatore_qualita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_qualita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_qualita.ValoreMaxValidazione = 0R
        Me.Installatore_qualita.ValoreMinValidazione = 0R
        Me.Installatore_qualita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_qualita.WatermarkText = "titolare, legale rappresentante."
        'Installatore_telefono
        Me.Installatore_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_telefono.Border.Class = "TextBoxBorder"
        Me.Installatore_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_telefono.Location = New System.Drawing.Point(81, 150)
        Me.Installatore_telefono.Name = "Installatore_telefono"
        Me.Installatore_telefono.PreventEnterBeep = True
        Me.Installatore_telefono.Size = New System.Drawing.Size(297, 21)
        Me.Installatore_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_telefono.TabIndex = 10
        Me.Installatore_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_telefono.ValoreMaxValidazione = 0R
        Me.Installatore_telefono.ValoreMinValidazione = 0R
        Me.Installatore_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_telefono.WatermarkText = "telefono"
        'Installatore_provincia
        Me.Installatore_provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_provincia.Border.Class = "TextBoxBorder"
        Me.Installatore_provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_provincia.Location = New System.Drawing.Point(15, 150)
        Me.Installatore_provincia.Name = "Installatore_provincia"
        Me.Installatore_provincia.PreventEnterBeep = True
        Me.Installatore_provincia.Size = New System.Drawing.Size(60, 21)
        Me.Installatore_provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_provincia.TabIndex = 9
        Me.Installatore_provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_provincia.ValoreMaxValidazione = 0R
        Me.Installatore_provincia.ValoreMinValidazione = 0R
        Me.Installatore_provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_provincia.WatermarkText = "provincia"
        'Installatore_civico
        Me.Installatore_civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_civico.Border.Class = "TextBoxBorder"
        Me.Installatore_civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_civico.Location = New System.Drawing.Point(424, 123)
        Me.Installatore_civico.Name = "Installatore_civico"
        Me.Installatore_civico.PreventEnterBeep = True
        Me.Installatore_civico.Size = New System.Drawing.Size(84, 21)
        Me.Installatore_civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_civico.TabIndex = 6
        Me.Installatore_civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_civico.ValoreMaxValidazione = 0R
        Me.Installatore_civico.ValoreMinValidazione = 0R
        Me.Installatore_civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_civico.WatermarkText = "n. civico"
        'Installatore_CAP
        Me.Installatore_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_CAP.Border.Class = "TextBoxBorder"
        Me.Installatore_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_CAP.Location = New System.Drawing.Point(514, 123)
        Me.Installatore_CAP.Name = "Installatore_CAP"
        Me.Installatore_CAP.PreventEnterBeep = True
        Me.Installatore_CAP.Size = New System.Drawing.Size(85, 21)
        Me.Installatore_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_CAP.TabIndex = 7
        Me.Installatore_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_CAP.ValoreMaxValidazione = 0R
        Me.Installatore_CAP.ValoreMinValidazione = 0R
        Me.Installatore_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_CAP.WatermarkText = "c.a.p."
        'Installatore_comune
        Me.Installatore_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_comune.Border.Class = "TextBoxBorder"
        Me.Installatore_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_comune.Location = New System.Drawing.Point(605, 123)
        Me.Installatore_comune.Name = "Installatore_comune"
        Me.Installatore_comune.PreventEnterBeep = True
        Me.Installatore_comune.Size = New System.Drawing.Size(284, 21)
        Me.Installatore_comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_comune.TabIndex = 8
        Me.Installatore_comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_comune.ValoreMaxValidazione = 0R
        Me.Installatore_comune.ValoreMinValidazione = 0R
        Me.Installatore_comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_comune.WatermarkText = "comune"
        'Installatore_indirizzo
        Me.Installatore_indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_indirizzo.Border.Class = "TextBoxBorder"
        Me.Installatore_indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_indirizzo.Location = New System.Drawing.Point(116, 123)
        Me.Installatore_indirizzo.Name = "Installatore_indirizzo"
        Me.Installatore_indirizzo.PreventEnterBeep = True
        Me.Installatore_indirizzo.Size = New System.Drawing.Size(302, 21)
        Me.Installatore_indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_indirizzo.TabIndex = 5
        Me.Installatore_indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_indirizzo.ValoreMaxValidazione = 0R
        Me.Installatore_indirizzo.ValoreMinValidazione = 0R
        Me.Installatore_indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_indirizzo.WatermarkText = "indirizzo"
        'Installatore_Nome
        Me.Installatore_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_Nome.Border.Class = "TextBoxBorder"
        Me.Installatore_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_Nome.Location = New System.Drawing.Point(514, 96)
        Me.Installatore_Nome.Name = "Installatore_Nome"
        Me.Installatore_Nome.PreventEnterBeep = True
        Me.Installatore_Nome.Size = New System.Drawing.Size(321, 21)
        Me.Installatore_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_Nome.TabIndex = 2
        Me.Installatore_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_Nome.ValoreMaxValidazione = 0R
        Me.Installatore_Nome.ValoreMinValidazione = 0R
        Me.Installatore_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_Nome.WatermarkText = "Nome"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label2.Location = New System.Drawing.Point(15, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 19)
        Me.Label2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Domiciliato in"
        'Installatore_Cognome
        Me.Installatore_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Installatore_Cognome.Border.Class = "TextBoxBorder"
        Me.Installatore_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Installatore_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_Cognome.Location = New System.Drawing.Point(181, 96)
        Me.Installatore_Cognome.Name = "Installatore_Cognome"
        Me.Installatore_Cognome.PreventEnterBeep = True
        Me.Installatore_Cognome.Size = New System.Drawing.Size(327, 21)
        Me.Installatore_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Installatore_Cognome.TabIndex = 1
        Me.Installatore_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Installatore_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Installatore_Cognome.ValoreMaxValidazione = 0R
        Me.Installatore_Cognome.ValoreMinValidazione = 0R
        Me.Installatore_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Installatore_Cognome.WatermarkText = "Cognome"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Il sottoscritto installatore"
        'LogicalLabel7
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(413, 179)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(133, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 57
        Me.LogicalLabel7.Text = "operante nel settore"
        'Impresa_Settore
        Me.Impresa_Settore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Settore.Border.Class = "TextBoxBorder"
        Me.Impresa_Settore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Settore.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Settore.Location = New System.Drawing.Point(552, 178)
        Me.Impresa_Settore.Name = "Impresa_Settore"
        Me.Impresa_Settore.PreventEnterBeep = True
        Me.Impresa_Settore.Size = New System.Drawing.Size(337, 21)
        Me.Impresa_Settore.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Settore.TabIndex = 15
        Me.Impresa_Settore.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Settore.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Settore.ValoreMaxValidazione = 0R
        Me.Impresa_Settore.ValoreMinValidazione = 0R
        Me.Impresa_Settore.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Settore.WatermarkText = "elettrico, protezione antincendio, etc. "
        'LogicalLabel3
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 286)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(44, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 59
        Me.LogicalLabel3.Text = "P. IVA"
        'LogicalLabel8
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(424, 288)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(440, 19)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 60
        Me.LogicalLabel8.Text = "iscritta nel registro delle imprese di cui al D.P.R. 7/12/1995, n. 581 "
        'LogicalLabel9
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 315)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(126, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 61
        Me.LogicalLabel9.Text = "della C.C.I.A.A. di "
        'LogicalLabel10
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(424, 315)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(17, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 62
        Me.LogicalLabel10.Text = "n°"
        'LogicalLabel12
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 338)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(55, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 64
        Me.LogicalLabel12.Text = "ovvero "
        'Impresa_PIVA
        Me.Impresa_PIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_PIVA.Border.Class = "TextBoxBorder"
        Me.Impresa_PIVA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_PIVA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PIVA.Location = New System.Drawing.Point(76, 286)
        Me.Impresa_PIVA.Name = "Impresa_PIVA"
        Me.Impresa_PIVA.PreventEnterBeep = True
        Me.Impresa_PIVA.Size = New System.Drawing.Size(342, 21)
        Me.Impresa_PIVA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_PIVA.TabIndex = 24
        Me.Impresa_PIVA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_PIVA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_PIVA.ValoreMaxValidazione = 0R
        Me.Impresa_PIVA.ValoreMinValidazione = 0R
        Me.Impresa_PIVA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PIVA.WatermarkText = "Partita Iva"
        'Impresa_CCIAA_Provincia
        Me.Impresa_CCIAA_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_CCIAA_Provincia.Border.Class = "TextBoxBorder"
        Me.Impresa_CCIAA_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_CCIAA_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CCIAA_Provincia.Location = New System.Drawing.Point(147, 313)
        Me.Impresa_CCIAA_Provincia.Name = "Impresa_CCIAA_Provincia"
        Me.Impresa_CCIAA_Provincia.PreventEnterBeep = True
        Me.Impresa_CCIAA_Provincia.Size = New System.Drawing.Size(271, 21)
        Me.Impresa_CCIAA_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_CCIAA_Provincia.TabIndex = 25
        Me.Impresa_CCIAA_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_CCIAA_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_CCIAA_Provincia.ValoreMaxValidazione = 0R
        Me.Impresa_CCIAA_Provincia.ValoreMinValidazione = 0R
        Me.Impresa_CCIAA_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CCIAA_Provincia.WatermarkText = "provincia"
        'Impresa_CCIAA
        Me.Impresa_CCIAA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_CCIAA.Border.Class = "TextBoxBorder"
        Me.Impresa_CCIAA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_CCIAA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CCIAA.Location = New System.Drawing.Point(447, 313)
        Me.Impresa_CCIAA.Name = "Impresa_CCIAA"
        Me.Impresa_CCIAA.PreventEnterBeep = True
        Me.Impresa_CCIAA.Size = New System.Drawing.Size(442, 21)
        Me.Impresa_CCIAA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_CCIAA.TabIndex = 26
        Me.Impresa_CCIAA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_CCIAA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_CCIAA.ValoreMaxValidazione = 0R
        Me.Impresa_CCIAA.ValoreMinValidazione = 0R
        Me.Impresa_CCIAA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        'Impresa_Altri_casi
        Me.Impresa_Altri_casi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Impresa_Altri_casi.Border.Class = "TextBoxBorder"
        Me.Impresa_Altri_casi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Altri_casi.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Altri_casi.Location = New System.Drawing.Point(76, 340)
        Me.Impresa_Altri_casi.Name = "Impresa_Altri_casi"
        Me.Impresa_Altri_casi.PreventEnterBeep = True
        Me.Impresa_Altri_casi.Size = New System.Drawing.Size(813, 21)
        Me.Impresa_Altri_casi.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Impresa_Altri_casi.TabIndex = 27
        Me.Impresa_Altri_casi.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Altri_casi.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Impresa_Altri_casi.ValoreMaxValidazione = 0R
        Me.Impresa_Altri_casi.ValoreMinValidazione = 0R
        Me.Impresa_Altri_casi.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Altri_casi.WatermarkText = "specificare uno degli altri casi previsti dall’art. 3 del D.M. 22 gennaio 2008, n" & _
    ". 37 "
        'labelSottotitolo
        Me.labelSottotitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelSottotitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.labelSottotitolo.Location = New System.Drawing.Point(15, 68)
        Me.labelSottotitolo.Name = "labelSottotitolo"
        Me.labelSottotitolo.Size = New System.Drawing.Size(874, 19)
        Me.labelSottotitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelSottotitolo.TabIndex = 69
        Me.labelSottotitolo.Text = "(non ricadente nel campo di applicazione del dm 22 gennaio 2008, n. 37)"
        Me.labelSottotitolo.TextAlignment = System.Drawing.StringAlignment.Center
        'btnSelezionaPersona
        Me.btnSelezionaPersona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaPersona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaPersona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaPersona.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaPersona.Location = New System.Drawing.Point(841, 96)
        Me.btnSelezionaPersona.Name = "btnSelezionaPersona"
        Me.btnSelezionaPersona.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaPersona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelezionaPersona.TabIndex = 3
        'btnArchivioPersone
        Me.btnArchivioPersone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioPersone.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioPersone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioPersone.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioPersone.Location = New System.Drawing.Point(868, 96)
        Me.btnArchivioPersone.Name = "btnArchivioPersone"
        Me.btnArchivioPersone.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioPersone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioPersone.TabIndex = 4
        'btnSelezionaImpresa
        Me.btnSelezionaImpresa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaImpresa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaImpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaImpresa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaImpresa.Location = New System.Drawing.Point(357, 177)
        Me.btnSelezionaImpresa.Name = "btnSelezionaImpresa"
        Me.btnSelezionaImpresa.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaImpresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelezionaImpresa.TabIndex = 13
        'btnArchivioImprese
        Me.btnArchivioImprese.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioImprese.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioImprese.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioImprese.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioImprese.Location = New System.Drawing.Point(384, 177)
        Me.btnArchivioImprese.Name = "btnArchivioImprese"
        Me.btnArchivioImprese.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioImprese.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioImprese.TabIndex = 14
        'ctrPersoneC
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnSelezionaImpresa)
        Me.Controls.Add(Me.btnArchivioImprese)
        Me.Controls.Add(Me.btnSelezionaPersona)
        Me.Controls.Add(Me.btnArchivioPersone)
        Me.Controls.Add(Me.labelSottotitolo)
        Me.Controls.Add(Me.Impresa_Altri_casi)
        Me.Controls.Add(Me.Impresa_CCIAA)
        Me.Controls.Add(Me.Impresa_CCIAA_Provincia)
        Me.Controls.Add(Me.Impresa_PIVA)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.Impresa_Settore)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.NProtocollo)
        Me.Controls.Add(Me.labelTitolo)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Impresa_PEC)
        Me.Controls.Add(Me.Impresa_mail)
        Me.Controls.Add(Me.Impresa_Telefono)
        Me.Controls.Add(Me.Impresa_CAP)
        Me.Controls.Add(Me.Impresa_Civico)
        Me.Controls.Add(Me.Impresa_Provincia)
        Me.Controls.Add(Me.Impresa_Comune)
        Me.Controls.Add(Me.Impresa_Indirizzo)
        Me.Controls.Add(Me.Impresa_RagioneSociale)
        Me.Controls.Add(Me.Installatore_qualita)
        Me.Controls.Add(Me.Installatore_telefono)
        Me.Controls.Add(Me.Installatore_provincia)
        Me.Controls.Add(Me.Installatore_civico)
        Me.Controls.Add(Me.Installatore_CAP)
        Me.Controls.Add(Me.Installatore_comune)
        Me.Controls.Add(Me.Installatore_indirizzo)
        Me.Controls.Add(Me.Installatore_Nome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Installatore_Cognome)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrPersoneC"
        Me.Size = New System.Drawing.Size(905, 370)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NProtocollo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents labelTitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Impresa_PEC As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_mail As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_RagioneSociale As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_qualita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Installatore_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Installatore_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Impresa_Settore As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Impresa_PIVA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_CCIAA_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_CCIAA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Altri_casi As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents labelSottotitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents btnSelezionaPersona As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioPersone As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnSelezionaImpresa As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioImprese As LOGICAL_ControlliBase.Controlli.LogicalButton

End Class
