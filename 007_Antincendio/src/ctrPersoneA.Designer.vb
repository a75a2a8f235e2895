<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersoneA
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
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Sottoscritto_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Sottoscritto_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_CF = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoscritto_qualifica = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_RagioneSociale = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_Telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_mail = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Impresa_PEC = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.provinciaVVF = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.NProtocollo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSelezionaImpresa = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioImprese = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnSelezionaPersona = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioPersone = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnReplicaImpresa = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnReplicaSottoscritto = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelTitolo = New System.Windows.Forms.Panel()
        Me.labelSottotitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.labelTitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelTitolo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Il sottoscritto"
        '
        'Sottoscritto_Cognome
        '
        Me.Sottoscritto_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_Cognome.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Cognome.Location = New System.Drawing.Point(130, 1)
        Me.Sottoscritto_Cognome.Name = "Sottoscritto_Cognome"
        Me.Sottoscritto_Cognome.PreventEnterBeep = True
        Me.Sottoscritto_Cognome.Size = New System.Drawing.Size(375, 21)
        Me.Sottoscritto_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_Cognome.TabIndex = 1
        Me.Sottoscritto_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_Cognome.ValoreMaxValidazione = 0R
        Me.Sottoscritto_Cognome.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Cognome.WatermarkText = "Cognome"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        '
        '
        '
        Me.Label2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label2.Location = New System.Drawing.Point(12, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 19)
        Me.Label2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Domiciliato in"
        '
        'Sottoscritto_Nome
        '
        Me.Sottoscritto_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_Nome.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Nome.Location = New System.Drawing.Point(511, 1)
        Me.Sottoscritto_Nome.Name = "Sottoscritto_Nome"
        Me.Sottoscritto_Nome.PreventEnterBeep = True
        Me.Sottoscritto_Nome.Size = New System.Drawing.Size(321, 21)
        Me.Sottoscritto_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_Nome.TabIndex = 2
        Me.Sottoscritto_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_Nome.ValoreMaxValidazione = 0R
        Me.Sottoscritto_Nome.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Nome.WatermarkText = "Nome"
        '
        'Sottoscritto_indirizzo
        '
        Me.Sottoscritto_indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_indirizzo.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_indirizzo.Location = New System.Drawing.Point(130, 28)
        Me.Sottoscritto_indirizzo.Name = "Sottoscritto_indirizzo"
        Me.Sottoscritto_indirizzo.PreventEnterBeep = True
        Me.Sottoscritto_indirizzo.Size = New System.Drawing.Size(285, 21)
        Me.Sottoscritto_indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_indirizzo.TabIndex = 5
        Me.Sottoscritto_indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_indirizzo.ValoreMaxValidazione = 0R
        Me.Sottoscritto_indirizzo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_indirizzo.WatermarkText = "indirizzo"
        '
        'Sottoscritto_comune
        '
        Me.Sottoscritto_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_comune.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_comune.Location = New System.Drawing.Point(602, 28)
        Me.Sottoscritto_comune.Name = "Sottoscritto_comune"
        Me.Sottoscritto_comune.PreventEnterBeep = True
        Me.Sottoscritto_comune.Size = New System.Drawing.Size(284, 21)
        Me.Sottoscritto_comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_comune.TabIndex = 8
        Me.Sottoscritto_comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_comune.ValoreMaxValidazione = 0R
        Me.Sottoscritto_comune.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_comune.WatermarkText = "comune"
        '
        'Sottoscritto_CAP
        '
        Me.Sottoscritto_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_CAP.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_CAP.Location = New System.Drawing.Point(511, 28)
        Me.Sottoscritto_CAP.Name = "Sottoscritto_CAP"
        Me.Sottoscritto_CAP.PreventEnterBeep = True
        Me.Sottoscritto_CAP.Size = New System.Drawing.Size(85, 21)
        Me.Sottoscritto_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_CAP.TabIndex = 7
        Me.Sottoscritto_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_CAP.ValoreMaxValidazione = 0R
        Me.Sottoscritto_CAP.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_CAP.WatermarkText = "c.a.p."
        '
        'Sottoscritto_civico
        '
        Me.Sottoscritto_civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_civico.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_civico.Location = New System.Drawing.Point(421, 28)
        Me.Sottoscritto_civico.Name = "Sottoscritto_civico"
        Me.Sottoscritto_civico.PreventEnterBeep = True
        Me.Sottoscritto_civico.Size = New System.Drawing.Size(84, 21)
        Me.Sottoscritto_civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_civico.TabIndex = 6
        Me.Sottoscritto_civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_civico.ValoreMaxValidazione = 0R
        Me.Sottoscritto_civico.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_civico.WatermarkText = "n. civico"
        '
        'Sottoscritto_provincia
        '
        Me.Sottoscritto_provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_provincia.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_provincia.Location = New System.Drawing.Point(12, 56)
        Me.Sottoscritto_provincia.Name = "Sottoscritto_provincia"
        Me.Sottoscritto_provincia.PreventEnterBeep = True
        Me.Sottoscritto_provincia.Size = New System.Drawing.Size(60, 21)
        Me.Sottoscritto_provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_provincia.TabIndex = 9
        Me.Sottoscritto_provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_provincia.ValoreMaxValidazione = 0R
        Me.Sottoscritto_provincia.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_provincia.WatermarkText = "provincia"
        '
        'Sottoscritto_telefono
        '
        Me.Sottoscritto_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_telefono.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_telefono.Location = New System.Drawing.Point(78, 55)
        Me.Sottoscritto_telefono.Name = "Sottoscritto_telefono"
        Me.Sottoscritto_telefono.PreventEnterBeep = True
        Me.Sottoscritto_telefono.Size = New System.Drawing.Size(279, 21)
        Me.Sottoscritto_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_telefono.TabIndex = 10
        Me.Sottoscritto_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_telefono.ValoreMaxValidazione = 0R
        Me.Sottoscritto_telefono.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_telefono.WatermarkText = "telefono"
        '
        'Sottoscritto_CF
        '
        Me.Sottoscritto_CF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_CF.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_CF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_CF.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_CF.Location = New System.Drawing.Point(421, 56)
        Me.Sottoscritto_CF.Name = "Sottoscritto_CF"
        Me.Sottoscritto_CF.PreventEnterBeep = True
        Me.Sottoscritto_CF.Size = New System.Drawing.Size(465, 21)
        Me.Sottoscritto_CF.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_CF.TabIndex = 11
        Me.Sottoscritto_CF.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_CF.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_CF.ValoreMaxValidazione = 0R
        Me.Sottoscritto_CF.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_CF.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_CF.WatermarkText = "codice fiscale della persona fisica"
        '
        'Sottoscritto_qualifica
        '
        Me.Sottoscritto_qualifica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_qualifica.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_qualifica.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_qualifica.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_qualifica.Location = New System.Drawing.Point(150, 107)
        Me.Sottoscritto_qualifica.Name = "Sottoscritto_qualifica"
        Me.Sottoscritto_qualifica.PreventEnterBeep = True
        Me.Sottoscritto_qualifica.Size = New System.Drawing.Size(736, 21)
        Me.Sottoscritto_qualifica.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Sottoscritto_qualifica.TabIndex = 13
        Me.Sottoscritto_qualifica.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_qualifica.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoscritto_qualifica.ValoreMaxValidazione = 0R
        Me.Sottoscritto_qualifica.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoscritto_qualifica.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_qualifica.WatermarkText = "qualifica  rivestita  (titolare, legale rappresentante,amministratore,etc.)"
        '
        'Impresa_RagioneSociale
        '
        Me.Impresa_RagioneSociale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_RagioneSociale.Border.Class = "TextBoxBorder"
        Me.Impresa_RagioneSociale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_RagioneSociale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_RagioneSociale.Location = New System.Drawing.Point(78, 134)
        Me.Impresa_RagioneSociale.Name = "Impresa_RagioneSociale"
        Me.Impresa_RagioneSociale.PreventEnterBeep = True
        Me.Impresa_RagioneSociale.Size = New System.Drawing.Size(754, 21)
        Me.Impresa_RagioneSociale.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_RagioneSociale.TabIndex = 14
        Me.Impresa_RagioneSociale.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_RagioneSociale.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_RagioneSociale.ValoreMaxValidazione = 0R
        Me.Impresa_RagioneSociale.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_RagioneSociale.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_RagioneSociale.WatermarkText = "ragione sociale ditta, impresa, ente, società, associazione, etc."
        '
        'Impresa_Indirizzo
        '
        Me.Impresa_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Impresa_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Indirizzo.Location = New System.Drawing.Point(113, 161)
        Me.Impresa_Indirizzo.Name = "Impresa_Indirizzo"
        Me.Impresa_Indirizzo.PreventEnterBeep = True
        Me.Impresa_Indirizzo.Size = New System.Drawing.Size(584, 21)
        Me.Impresa_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_Indirizzo.TabIndex = 17
        Me.Impresa_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_Indirizzo.ValoreMaxValidazione = 0R
        Me.Impresa_Indirizzo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Indirizzo.WatermarkText = "indirizzo"
        '
        'Impresa_Comune
        '
        Me.Impresa_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_Comune.Border.Class = "TextBoxBorder"
        Me.Impresa_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Comune.Location = New System.Drawing.Point(12, 188)
        Me.Impresa_Comune.Name = "Impresa_Comune"
        Me.Impresa_Comune.PreventEnterBeep = True
        Me.Impresa_Comune.Size = New System.Drawing.Size(493, 21)
        Me.Impresa_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_Comune.TabIndex = 20
        Me.Impresa_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_Comune.ValoreMaxValidazione = 0R
        Me.Impresa_Comune.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Comune.WatermarkText = "comune"
        '
        'Impresa_Provincia
        '
        Me.Impresa_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_Provincia.Border.Class = "TextBoxBorder"
        Me.Impresa_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Provincia.Location = New System.Drawing.Point(511, 188)
        Me.Impresa_Provincia.Name = "Impresa_Provincia"
        Me.Impresa_Provincia.PreventEnterBeep = True
        Me.Impresa_Provincia.Size = New System.Drawing.Size(85, 21)
        Me.Impresa_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_Provincia.TabIndex = 21
        Me.Impresa_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_Provincia.ValoreMaxValidazione = 0R
        Me.Impresa_Provincia.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Provincia.WatermarkText = "provincia"
        '
        'Impresa_Civico
        '
        Me.Impresa_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_Civico.Border.Class = "TextBoxBorder"
        Me.Impresa_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Civico.Location = New System.Drawing.Point(703, 161)
        Me.Impresa_Civico.Name = "Impresa_Civico"
        Me.Impresa_Civico.PreventEnterBeep = True
        Me.Impresa_Civico.Size = New System.Drawing.Size(89, 21)
        Me.Impresa_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_Civico.TabIndex = 18
        Me.Impresa_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_Civico.ValoreMaxValidazione = 0R
        Me.Impresa_Civico.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Civico.WatermarkText = "n. civico"
        '
        'Impresa_CAP
        '
        Me.Impresa_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_CAP.Border.Class = "TextBoxBorder"
        Me.Impresa_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CAP.Location = New System.Drawing.Point(798, 161)
        Me.Impresa_CAP.Name = "Impresa_CAP"
        Me.Impresa_CAP.PreventEnterBeep = True
        Me.Impresa_CAP.Size = New System.Drawing.Size(88, 21)
        Me.Impresa_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_CAP.TabIndex = 19
        Me.Impresa_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_CAP.ValoreMaxValidazione = 0R
        Me.Impresa_CAP.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_CAP.WatermarkText = "c.a.p."
        '
        'Impresa_Telefono
        '
        Me.Impresa_Telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_Telefono.Border.Class = "TextBoxBorder"
        Me.Impresa_Telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_Telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Telefono.Location = New System.Drawing.Point(602, 188)
        Me.Impresa_Telefono.Name = "Impresa_Telefono"
        Me.Impresa_Telefono.PreventEnterBeep = True
        Me.Impresa_Telefono.Size = New System.Drawing.Size(284, 21)
        Me.Impresa_Telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_Telefono.TabIndex = 22
        Me.Impresa_Telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_Telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_Telefono.ValoreMaxValidazione = 0R
        Me.Impresa_Telefono.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_Telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_Telefono.WatermarkText = "telefono"
        '
        'Impresa_mail
        '
        Me.Impresa_mail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_mail.Border.Class = "TextBoxBorder"
        Me.Impresa_mail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_mail.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_mail.Location = New System.Drawing.Point(12, 215)
        Me.Impresa_mail.Name = "Impresa_mail"
        Me.Impresa_mail.PreventEnterBeep = True
        Me.Impresa_mail.Size = New System.Drawing.Size(403, 21)
        Me.Impresa_mail.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_mail.TabIndex = 23
        Me.Impresa_mail.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_mail.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_mail.ValoreMaxValidazione = 0R
        Me.Impresa_mail.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_mail.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_mail.WatermarkText = "indirizzo di posta elettronica"
        '
        'Impresa_PEC
        '
        Me.Impresa_PEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Impresa_PEC.Border.Class = "TextBoxBorder"
        Me.Impresa_PEC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Impresa_PEC.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PEC.Location = New System.Drawing.Point(421, 215)
        Me.Impresa_PEC.Name = "Impresa_PEC"
        Me.Impresa_PEC.PreventEnterBeep = True
        Me.Impresa_PEC.Size = New System.Drawing.Size(465, 21)
        Me.Impresa_PEC.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Impresa_PEC.TabIndex = 24
        Me.Impresa_PEC.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Impresa_PEC.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Impresa_PEC.ValoreMaxValidazione = 0R
        Me.Impresa_PEC.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Impresa_PEC.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Impresa_PEC.WatermarkText = "indirizzo di posta elettronica certificata"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(385, 57)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(30, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 22
        Me.LogicalLabel1.Text = "C.F."
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(12, 105)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(132, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 23
        Me.LogicalLabel2.Text = "nella sua qualità di "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(12, 134)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(42, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 24
        Me.LogicalLabel3.Text = "della "
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(12, 161)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(86, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 25
        Me.LogicalLabel4.Text = "con sede in "
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(12, 3)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(131, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 26
        Me.LogicalLabel5.Text = "Rif. Pratica VV.F. n."
        '
        'LogicalLabel6
        '
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(12, 34)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(874, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 27
        Me.LogicalLabel6.Text = "AL COMANDO PROVINCIALE DEI VIGILI DEL FUOCO  DI "
        Me.LogicalLabel6.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'provinciaVVF
        '
        Me.provinciaVVF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.provinciaVVF.Border.Class = "TextBoxBorder"
        Me.provinciaVVF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.provinciaVVF.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.provinciaVVF.Location = New System.Drawing.Point(404, 61)
        Me.provinciaVVF.Name = "provinciaVVF"
        Me.provinciaVVF.PreventEnterBeep = True
        Me.provinciaVVF.Size = New System.Drawing.Size(92, 21)
        Me.provinciaVVF.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.provinciaVVF.TabIndex = 1
        Me.provinciaVVF.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.provinciaVVF.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.provinciaVVF.ValoreMaxValidazione = 0R
        Me.provinciaVVF.ValoreMinValidazione = 0R
        '
        '
        '
        Me.provinciaVVF.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.provinciaVVF.WatermarkText = "provincia"
        '
        'NProtocollo
        '
        Me.NProtocollo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.NProtocollo.Border.Class = "TextBoxBorder"
        Me.NProtocollo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.NProtocollo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.NProtocollo.Location = New System.Drawing.Point(150, 1)
        Me.NProtocollo.Name = "NProtocollo"
        Me.NProtocollo.PreventEnterBeep = True
        Me.NProtocollo.Size = New System.Drawing.Size(81, 21)
        Me.NProtocollo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.NProtocollo.TabIndex = 0
        Me.NProtocollo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.NProtocollo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.NProtocollo.ValoreMaxValidazione = 0R
        Me.NProtocollo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.NProtocollo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSelezionaImpresa)
        Me.Panel1.Controls.Add(Me.btnArchivioImprese)
        Me.Panel1.Controls.Add(Me.btnSelezionaPersona)
        Me.Panel1.Controls.Add(Me.btnArchivioPersone)
        Me.Panel1.Controls.Add(Me.btnReplicaImpresa)
        Me.Panel1.Controls.Add(Me.btnReplicaSottoscritto)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Sottoscritto_Cognome)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Sottoscritto_Nome)
        Me.Panel1.Controls.Add(Me.LogicalLabel4)
        Me.Panel1.Controls.Add(Me.Sottoscritto_indirizzo)
        Me.Panel1.Controls.Add(Me.LogicalLabel3)
        Me.Panel1.Controls.Add(Me.Sottoscritto_comune)
        Me.Panel1.Controls.Add(Me.LogicalLabel2)
        Me.Panel1.Controls.Add(Me.Sottoscritto_CAP)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.Sottoscritto_civico)
        Me.Panel1.Controls.Add(Me.Impresa_PEC)
        Me.Panel1.Controls.Add(Me.Sottoscritto_provincia)
        Me.Panel1.Controls.Add(Me.Impresa_mail)
        Me.Panel1.Controls.Add(Me.Sottoscritto_telefono)
        Me.Panel1.Controls.Add(Me.Impresa_Telefono)
        Me.Panel1.Controls.Add(Me.Sottoscritto_CF)
        Me.Panel1.Controls.Add(Me.Impresa_CAP)
        Me.Panel1.Controls.Add(Me.Sottoscritto_qualifica)
        Me.Panel1.Controls.Add(Me.Impresa_Civico)
        Me.Panel1.Controls.Add(Me.Impresa_RagioneSociale)
        Me.Panel1.Controls.Add(Me.Impresa_Provincia)
        Me.Panel1.Controls.Add(Me.Impresa_Indirizzo)
        Me.Panel1.Controls.Add(Me.Impresa_Comune)
        Me.Panel1.Location = New System.Drawing.Point(3, 172)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(899, 268)
        Me.Panel1.TabIndex = 2
        '
        'btnSelezionaImpresa
        '
        Me.btnSelezionaImpresa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaImpresa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaImpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaImpresa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaImpresa.Location = New System.Drawing.Point(838, 134)
        Me.btnSelezionaImpresa.Name = "btnSelezionaImpresa"
        Me.btnSelezionaImpresa.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaImpresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelezionaImpresa.TabIndex = 15
        '
        'btnArchivioImprese
        '
        Me.btnArchivioImprese.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioImprese.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioImprese.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioImprese.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioImprese.Location = New System.Drawing.Point(865, 134)
        Me.btnArchivioImprese.Name = "btnArchivioImprese"
        Me.btnArchivioImprese.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioImprese.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioImprese.TabIndex = 16
        '
        'btnSelezionaPersona
        '
        Me.btnSelezionaPersona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaPersona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaPersona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaPersona.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaPersona.Location = New System.Drawing.Point(838, 1)
        Me.btnSelezionaPersona.Name = "btnSelezionaPersona"
        Me.btnSelezionaPersona.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaPersona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelezionaPersona.TabIndex = 3
        '
        'btnArchivioPersone
        '
        Me.btnArchivioPersone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioPersone.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioPersone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioPersone.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioPersone.Location = New System.Drawing.Point(865, 1)
        Me.btnArchivioPersone.Name = "btnArchivioPersone"
        Me.btnArchivioPersone.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioPersone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioPersone.TabIndex = 4
        '
        'btnReplicaImpresa
        '
        Me.btnReplicaImpresa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReplicaImpresa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnReplicaImpresa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReplicaImpresa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReplicaImpresa.Location = New System.Drawing.Point(720, 239)
        Me.btnReplicaImpresa.Name = "btnReplicaImpresa"
        Me.btnReplicaImpresa.Size = New System.Drawing.Size(166, 21)
        Me.btnReplicaImpresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReplicaImpresa.TabIndex = 25
        Me.btnReplicaImpresa.Text = "Copia in tutti i moduli"
        '
        'btnReplicaSottoscritto
        '
        Me.btnReplicaSottoscritto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReplicaSottoscritto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnReplicaSottoscritto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReplicaSottoscritto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReplicaSottoscritto.Location = New System.Drawing.Point(720, 80)
        Me.btnReplicaSottoscritto.Name = "btnReplicaSottoscritto"
        Me.btnReplicaSottoscritto.Size = New System.Drawing.Size(166, 21)
        Me.btnReplicaSottoscritto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReplicaSottoscritto.TabIndex = 12
        Me.btnReplicaSottoscritto.Text = "Copia in tutti i moduli"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelTitolo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(905, 443)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'panelTitolo
        '
        Me.panelTitolo.Controls.Add(Me.labelSottotitolo)
        Me.panelTitolo.Controls.Add(Me.labelTitolo)
        Me.panelTitolo.Location = New System.Drawing.Point(3, 94)
        Me.panelTitolo.Name = "panelTitolo"
        Me.panelTitolo.Size = New System.Drawing.Size(899, 72)
        Me.panelTitolo.TabIndex = 1
        Me.panelTitolo.Visible = False
        '
        'labelSottotitolo
        '
        '
        '
        '
        Me.labelSottotitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelSottotitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.labelSottotitolo.Location = New System.Drawing.Point(12, 44)
        Me.labelSottotitolo.Name = "labelSottotitolo"
        Me.labelSottotitolo.Size = New System.Drawing.Size(874, 19)
        Me.labelSottotitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelSottotitolo.TabIndex = 29
        Me.labelSottotitolo.Text = "(art. 4 del D.P.R. 01/08/2011 n. 151)"
        Me.labelSottotitolo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'labelTitolo
        '
        '
        '
        '
        Me.labelTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelTitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.labelTitolo.Location = New System.Drawing.Point(12, 3)
        Me.labelTitolo.Name = "labelTitolo"
        Me.labelTitolo.Size = New System.Drawing.Size(874, 35)
        Me.labelTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelTitolo.TabIndex = 28
        Me.labelTitolo.Text = "SEGNALAZIONE CERTIFICATA DI INIZIO ATTIVITA' AI FINI DELLA SICUREZZA ANTINCENDIO"
        Me.labelTitolo.TextAlignment = System.Drawing.StringAlignment.Center
        Me.labelTitolo.WordWrap = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LogicalLabel5)
        Me.Panel2.Controls.Add(Me.LogicalLabel6)
        Me.Panel2.Controls.Add(Me.provinciaVVF)
        Me.Panel2.Controls.Add(Me.NProtocollo)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(899, 85)
        Me.Panel2.TabIndex = 0
        '
        'ctrPersoneA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrPersoneA"
        Me.Size = New System.Drawing.Size(905, 443)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panelTitolo.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Sottoscritto_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Sottoscritto_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_CF As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_qualifica As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_RagioneSociale As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_Telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_mail As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Impresa_PEC As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents provinciaVVF As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents NProtocollo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelTitolo As System.Windows.Forms.Panel
    Friend WithEvents labelSottotitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents labelTitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnReplicaImpresa As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnReplicaSottoscritto As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnSelezionaPersona As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioPersone As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnSelezionaImpresa As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioImprese As LOGICAL_ControlliBase.Controlli.LogicalButton
End Class
