<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersoneB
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
        Me.Progettista_telefonoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_provinciaUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_CAPUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_comuneUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.labelSottotitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_Titolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_civicoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_indirizzoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_Ordine = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_numero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_Albo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_codiceMI = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelVVF = New System.Windows.Forms.Panel()
        Me.provinciaVVF = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelEmail = New System.Windows.Forms.Panel()
        Me.Progettista_PECUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Progettista_mailUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSelezionaPersona = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioPersone = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.PanelMI = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnReplica = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelVVF.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelEmail.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelMI.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'NProtocollo
        '
        Me.NProtocollo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NProtocollo.Border.Class = "TextBoxBorder"
        Me.NProtocollo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.NProtocollo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.NProtocollo.Location = New System.Drawing.Point(150, 2)
        Me.NProtocollo.Name = "NProtocollo"
        Me.NProtocollo.PreventEnterBeep = True
        Me.NProtocollo.Size = New System.Drawing.Size(81, 21)
        Me.NProtocollo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.NProtocollo.TabIndex = 0
        Me.NProtocollo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.NProtocollo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.NProtocollo.ValoreMaxValidazione = 0R
        Me.NProtocollo.ValoreMinValidazione = 0R
        Me.NProtocollo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'labelTitolo
        '
        Me.labelTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelTitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.labelTitolo.Location = New System.Drawing.Point(3, 3)
        Me.labelTitolo.Name = "labelTitolo"
        Me.labelTitolo.Size = New System.Drawing.Size(893, 19)
        Me.labelTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelTitolo.TabIndex = 56
        Me.labelTitolo.Text = "ASSEVERAZIONE AI FINI DELLA SICUREZZA ANTINCENDIO"
        Me.labelTitolo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(12, 4)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(131, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 55
        Me.LogicalLabel5.Text = "Rif. Pratica VV.F. n."
        '
        'Progettista_telefonoUfficio
        '
        Me.Progettista_telefonoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_telefonoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_telefonoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_telefonoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_telefonoUfficio.Location = New System.Drawing.Point(607, 28)
        Me.Progettista_telefonoUfficio.Name = "Progettista_telefonoUfficio"
        Me.Progettista_telefonoUfficio.PreventEnterBeep = True
        Me.Progettista_telefonoUfficio.Size = New System.Drawing.Size(279, 21)
        Me.Progettista_telefonoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_telefonoUfficio.TabIndex = 5
        Me.Progettista_telefonoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_telefonoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_telefonoUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_telefonoUfficio.ValoreMinValidazione = 0R
        Me.Progettista_telefonoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_telefonoUfficio.WatermarkText = "telefono"
        '
        'Progettista_provinciaUfficio
        '
        Me.Progettista_provinciaUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_provinciaUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_provinciaUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_provinciaUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_provinciaUfficio.Location = New System.Drawing.Point(541, 28)
        Me.Progettista_provinciaUfficio.Name = "Progettista_provinciaUfficio"
        Me.Progettista_provinciaUfficio.PreventEnterBeep = True
        Me.Progettista_provinciaUfficio.Size = New System.Drawing.Size(60, 21)
        Me.Progettista_provinciaUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_provinciaUfficio.TabIndex = 4
        Me.Progettista_provinciaUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_provinciaUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_provinciaUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_provinciaUfficio.ValoreMinValidazione = 0R
        Me.Progettista_provinciaUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_provinciaUfficio.WatermarkText = "provincia"
        '
        'Progettista_CAPUfficio
        '
        Me.Progettista_CAPUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_CAPUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_CAPUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_CAPUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_CAPUfficio.Location = New System.Drawing.Point(12, 28)
        Me.Progettista_CAPUfficio.Name = "Progettista_CAPUfficio"
        Me.Progettista_CAPUfficio.PreventEnterBeep = True
        Me.Progettista_CAPUfficio.Size = New System.Drawing.Size(111, 21)
        Me.Progettista_CAPUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_CAPUfficio.TabIndex = 2
        Me.Progettista_CAPUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_CAPUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_CAPUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_CAPUfficio.ValoreMinValidazione = 0R
        Me.Progettista_CAPUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_CAPUfficio.WatermarkText = "c.a.p."
        '
        'Progettista_comuneUfficio
        '
        Me.Progettista_comuneUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_comuneUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_comuneUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_comuneUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_comuneUfficio.Location = New System.Drawing.Point(130, 28)
        Me.Progettista_comuneUfficio.Name = "Progettista_comuneUfficio"
        Me.Progettista_comuneUfficio.PreventEnterBeep = True
        Me.Progettista_comuneUfficio.Size = New System.Drawing.Size(405, 21)
        Me.Progettista_comuneUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_comuneUfficio.TabIndex = 3
        Me.Progettista_comuneUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_comuneUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_comuneUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_comuneUfficio.ValoreMinValidazione = 0R
        Me.Progettista_comuneUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_comuneUfficio.WatermarkText = "comune"
        '
        'Progettista_Nome
        '
        Me.Progettista_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_Nome.Border.Class = "TextBoxBorder"
        Me.Progettista_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Nome.Location = New System.Drawing.Point(573, 1)
        Me.Progettista_Nome.Name = "Progettista_Nome"
        Me.Progettista_Nome.PreventEnterBeep = True
        Me.Progettista_Nome.Size = New System.Drawing.Size(259, 21)
        Me.Progettista_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_Nome.TabIndex = 2
        Me.Progettista_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_Nome.ValoreMaxValidazione = 0R
        Me.Progettista_Nome.ValoreMinValidazione = 0R
        Me.Progettista_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Nome.WatermarkText = "Nome"
        '
        'Progettista_Cognome
        '
        Me.Progettista_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_Cognome.Border.Class = "TextBoxBorder"
        Me.Progettista_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Cognome.Location = New System.Drawing.Point(254, 1)
        Me.Progettista_Cognome.Name = "Progettista_Cognome"
        Me.Progettista_Cognome.PreventEnterBeep = True
        Me.Progettista_Cognome.Size = New System.Drawing.Size(313, 21)
        Me.Progettista_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_Cognome.TabIndex = 1
        Me.Progettista_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_Cognome.ValoreMaxValidazione = 0R
        Me.Progettista_Cognome.ValoreMinValidazione = 0R
        Me.Progettista_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Cognome.WatermarkText = "Cognome"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Il sottoscritto"
        '
        'labelSottotitolo
        '
        Me.labelSottotitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelSottotitolo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.labelSottotitolo.Location = New System.Drawing.Point(3, 28)
        Me.labelSottotitolo.Name = "labelSottotitolo"
        Me.labelSottotitolo.Size = New System.Drawing.Size(893, 16)
        Me.labelSottotitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelSottotitolo.TabIndex = 57
        Me.labelSottotitolo.Text = "(art. 4 del Decreto del Ministro dell’Interno 7.8.2012)"
        Me.labelSottotitolo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Progettista_Titolo
        '
        Me.Progettista_Titolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_Titolo.Border.Class = "TextBoxBorder"
        Me.Progettista_Titolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Titolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Titolo.Location = New System.Drawing.Point(130, 1)
        Me.Progettista_Titolo.Name = "Progettista_Titolo"
        Me.Progettista_Titolo.PreventEnterBeep = True
        Me.Progettista_Titolo.Size = New System.Drawing.Size(118, 21)
        Me.Progettista_Titolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_Titolo.TabIndex = 0
        Me.Progettista_Titolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_Titolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_Titolo.ValoreMaxValidazione = 0R
        Me.Progettista_Titolo.ValoreMinValidazione = 0R
        Me.Progettista_Titolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Titolo.WatermarkText = "Titolo professionale"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(12, 1)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(84, 19)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 61
        Me.LogicalLabel8.Text = "con ufficio in"
        '
        'Progettista_civicoUfficio
        '
        Me.Progettista_civicoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_civicoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_civicoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_civicoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_civicoUfficio.Location = New System.Drawing.Point(720, 1)
        Me.Progettista_civicoUfficio.Name = "Progettista_civicoUfficio"
        Me.Progettista_civicoUfficio.PreventEnterBeep = True
        Me.Progettista_civicoUfficio.Size = New System.Drawing.Size(166, 21)
        Me.Progettista_civicoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_civicoUfficio.TabIndex = 1
        Me.Progettista_civicoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_civicoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_civicoUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_civicoUfficio.ValoreMinValidazione = 0R
        Me.Progettista_civicoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_civicoUfficio.WatermarkText = "n. civico"
        '
        'Progettista_indirizzoUfficio
        '
        Me.Progettista_indirizzoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_indirizzoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_indirizzoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_indirizzoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_indirizzoUfficio.Location = New System.Drawing.Point(130, 1)
        Me.Progettista_indirizzoUfficio.Name = "Progettista_indirizzoUfficio"
        Me.Progettista_indirizzoUfficio.PreventEnterBeep = True
        Me.Progettista_indirizzoUfficio.Size = New System.Drawing.Size(584, 21)
        Me.Progettista_indirizzoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_indirizzoUfficio.TabIndex = 0
        Me.Progettista_indirizzoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_indirizzoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_indirizzoUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_indirizzoUfficio.ValoreMinValidazione = 0R
        Me.Progettista_indirizzoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_indirizzoUfficio.WatermarkText = "indirizzo"
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(12, 28)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(60, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 62
        Me.LogicalLabel9.Text = "iscritto al"
        '
        'Progettista_Ordine
        '
        Me.Progettista_Ordine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_Ordine.Border.Class = "TextBoxBorder"
        Me.Progettista_Ordine.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Ordine.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Ordine.Location = New System.Drawing.Point(541, 28)
        Me.Progettista_Ordine.Name = "Progettista_Ordine"
        Me.Progettista_Ordine.PreventEnterBeep = True
        Me.Progettista_Ordine.Size = New System.Drawing.Size(87, 21)
        Me.Progettista_Ordine.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_Ordine.TabIndex = 6
        Me.Progettista_Ordine.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_Ordine.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_Ordine.ValoreMaxValidazione = 0R
        Me.Progettista_Ordine.ValoreMinValidazione = 0R
        Me.Progettista_Ordine.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Ordine.WatermarkText = "provincia"
        '
        'Progettista_numero
        '
        Me.Progettista_numero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_numero.Border.Class = "TextBoxBorder"
        Me.Progettista_numero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_numero.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_numero.Location = New System.Drawing.Point(720, 28)
        Me.Progettista_numero.Name = "Progettista_numero"
        Me.Progettista_numero.PreventEnterBeep = True
        Me.Progettista_numero.Size = New System.Drawing.Size(166, 21)
        Me.Progettista_numero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_numero.TabIndex = 7
        Me.Progettista_numero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_numero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_numero.ValoreMaxValidazione = 0R
        Me.Progettista_numero.ValoreMinValidazione = 0R
        Me.Progettista_numero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(634, 28)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(89, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 65
        Me.LogicalLabel10.Text = "con numero"
        '
        'Progettista_Albo
        '
        Me.Progettista_Albo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_Albo.Border.Class = "TextBoxBorder"
        Me.Progettista_Albo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Albo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Albo.Location = New System.Drawing.Point(130, 28)
        Me.Progettista_Albo.Name = "Progettista_Albo"
        Me.Progettista_Albo.PreventEnterBeep = True
        Me.Progettista_Albo.Size = New System.Drawing.Size(277, 21)
        Me.Progettista_Albo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_Albo.TabIndex = 5
        Me.Progettista_Albo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_Albo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_Albo.ValoreMaxValidazione = 0R
        Me.Progettista_Albo.ValoreMinValidazione = 0R
        Me.Progettista_Albo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Albo.WatermarkText = "ordine / collegio professionale"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(413, 28)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(122, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 67
        Me.LogicalLabel1.Text = "della Provincia di "
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(12, 2)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(571, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 68
        Me.LogicalLabel2.Text = "iscritto negli elenchi del Ministero dell’Interno di cui all’art. 16 comma 4 del " & _
    "DLgs 139/06"
        '
        'Progettista_codiceMI
        '
        Me.Progettista_codiceMI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_codiceMI.Border.Class = "TextBoxBorder"
        Me.Progettista_codiceMI.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_codiceMI.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_codiceMI.Location = New System.Drawing.Point(589, 1)
        Me.Progettista_codiceMI.Name = "Progettista_codiceMI"
        Me.Progettista_codiceMI.PreventEnterBeep = True
        Me.Progettista_codiceMI.Size = New System.Drawing.Size(297, 21)
        Me.Progettista_codiceMI.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_codiceMI.TabIndex = 0
        Me.Progettista_codiceMI.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_codiceMI.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_codiceMI.ValoreMaxValidazione = 0R
        Me.Progettista_codiceMI.ValoreMinValidazione = 0R
        Me.Progettista_codiceMI.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_codiceMI.WatermarkText = "n° codice iscrizione M.I."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelVVF, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelEmail, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMI, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(905, 352)
        Me.TableLayoutPanel1.TabIndex = 70
        '
        'panelVVF
        '
        Me.panelVVF.Controls.Add(Me.provinciaVVF)
        Me.panelVVF.Controls.Add(Me.LogicalLabel6)
        Me.panelVVF.Location = New System.Drawing.Point(3, 35)
        Me.panelVVF.Name = "panelVVF"
        Me.panelVVF.Size = New System.Drawing.Size(899, 59)
        Me.panelVVF.TabIndex = 1
        '
        'provinciaVVF
        '
        Me.provinciaVVF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.provinciaVVF.Border.Class = "TextBoxBorder"
        Me.provinciaVVF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.provinciaVVF.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.provinciaVVF.Location = New System.Drawing.Point(393, 29)
        Me.provinciaVVF.Name = "provinciaVVF"
        Me.provinciaVVF.PreventEnterBeep = True
        Me.provinciaVVF.Size = New System.Drawing.Size(92, 21)
        Me.provinciaVVF.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.provinciaVVF.TabIndex = 0
        Me.provinciaVVF.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.provinciaVVF.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.provinciaVVF.ValoreMaxValidazione = 0R
        Me.provinciaVVF.ValoreMinValidazione = 0R
        Me.provinciaVVF.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.provinciaVVF.WatermarkText = "provincia"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(250, 4)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(399, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 29
        Me.LogicalLabel6.Text = "AL COMANDO PROVINCIALE DEI VIGILI DEL FUOCO  DI "
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.labelTitolo)
        Me.Panel4.Controls.Add(Me.labelSottotitolo)
        Me.Panel4.Location = New System.Drawing.Point(3, 100)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(899, 49)
        Me.Panel4.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LogicalLabel5)
        Me.Panel3.Controls.Add(Me.NProtocollo)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(899, 26)
        Me.Panel3.TabIndex = 0
        '
        'PanelEmail
        '
        Me.PanelEmail.Controls.Add(Me.Progettista_PECUfficio)
        Me.PanelEmail.Controls.Add(Me.Progettista_mailUfficio)
        Me.PanelEmail.Location = New System.Drawing.Point(3, 296)
        Me.PanelEmail.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.PanelEmail.Name = "PanelEmail"
        Me.PanelEmail.Size = New System.Drawing.Size(899, 23)
        Me.PanelEmail.TabIndex = 6
        '
        'Progettista_PECUfficio
        '
        Me.Progettista_PECUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_PECUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_PECUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_PECUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_PECUfficio.Location = New System.Drawing.Point(421, 1)
        Me.Progettista_PECUfficio.Name = "Progettista_PECUfficio"
        Me.Progettista_PECUfficio.PreventEnterBeep = True
        Me.Progettista_PECUfficio.Size = New System.Drawing.Size(465, 21)
        Me.Progettista_PECUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_PECUfficio.TabIndex = 1
        Me.Progettista_PECUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_PECUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_PECUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_PECUfficio.ValoreMinValidazione = 0R
        Me.Progettista_PECUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_PECUfficio.WatermarkText = "indirizzo di posta elettronica certificata"
        '
        'Progettista_mailUfficio
        '
        Me.Progettista_mailUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Progettista_mailUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_mailUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_mailUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_mailUfficio.Location = New System.Drawing.Point(12, 1)
        Me.Progettista_mailUfficio.Name = "Progettista_mailUfficio"
        Me.Progettista_mailUfficio.PreventEnterBeep = True
        Me.Progettista_mailUfficio.Size = New System.Drawing.Size(403, 21)
        Me.Progettista_mailUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.senzaSeparatore
        Me.Progettista_mailUfficio.TabIndex = 0
        Me.Progettista_mailUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND
        Me.Progettista_mailUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.testolibero
        Me.Progettista_mailUfficio.ValoreMaxValidazione = 0R
        Me.Progettista_mailUfficio.ValoreMinValidazione = 0R
        Me.Progettista_mailUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_mailUfficio.WatermarkText = "indirizzo di posta elettronica"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Progettista_civicoUfficio)
        Me.Panel2.Controls.Add(Me.Progettista_comuneUfficio)
        Me.Panel2.Controls.Add(Me.Progettista_CAPUfficio)
        Me.Panel2.Controls.Add(Me.Progettista_provinciaUfficio)
        Me.Panel2.Controls.Add(Me.Progettista_telefonoUfficio)
        Me.Panel2.Controls.Add(Me.LogicalLabel8)
        Me.Panel2.Controls.Add(Me.Progettista_indirizzoUfficio)
        Me.Panel2.Location = New System.Drawing.Point(3, 240)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(899, 50)
        Me.Panel2.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSelezionaPersona)
        Me.Panel1.Controls.Add(Me.btnArchivioPersone)
        Me.Panel1.Controls.Add(Me.Progettista_numero)
        Me.Panel1.Controls.Add(Me.Progettista_Nome)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Progettista_Cognome)
        Me.Panel1.Controls.Add(Me.Progettista_Titolo)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.LogicalLabel9)
        Me.Panel1.Controls.Add(Me.Progettista_Albo)
        Me.Panel1.Controls.Add(Me.Progettista_Ordine)
        Me.Panel1.Controls.Add(Me.LogicalLabel10)
        Me.Panel1.Location = New System.Drawing.Point(3, 155)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(899, 50)
        Me.Panel1.TabIndex = 3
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
        'PanelMI
        '
        Me.PanelMI.Controls.Add(Me.LogicalLabel2)
        Me.PanelMI.Controls.Add(Me.Progettista_codiceMI)
        Me.PanelMI.Location = New System.Drawing.Point(3, 211)
        Me.PanelMI.Name = "PanelMI"
        Me.PanelMI.Size = New System.Drawing.Size(899, 23)
        Me.PanelMI.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnReplica)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 319)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(899, 29)
        Me.Panel5.TabIndex = 7
        '
        'btnReplica
        '
        Me.btnReplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReplica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnReplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReplica.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReplica.Location = New System.Drawing.Point(720, 1)
        Me.btnReplica.Name = "btnReplica"
        Me.btnReplica.Size = New System.Drawing.Size(166, 25)
        Me.btnReplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReplica.TabIndex = 2
        Me.btnReplica.Text = "Copia in tutti i moduli"
        '
        'ctrPersoneB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrPersoneB"
        Me.Size = New System.Drawing.Size(905, 352)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panelVVF.ResumeLayout(False)
        Me.panelVVF.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelEmail.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelMI.ResumeLayout(False)
        Me.PanelMI.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NProtocollo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents labelTitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_telefonoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_provinciaUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_CAPUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_comuneUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents labelSottotitolo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_Titolo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_civicoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_indirizzoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_Ordine As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_numero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_Albo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_codiceMI As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PanelEmail As Panel
    Friend WithEvents Progettista_PECUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_mailUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PanelMI As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents panelVVF As Panel
    Friend WithEvents provinciaVVF As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents btnReplica As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnSelezionaPersona As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioPersone As LOGICAL_ControlliBase.Controlli.LogicalButton
End Class
