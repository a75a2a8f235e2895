<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN5_A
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN5_A))
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_PECUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_mailUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_telefonoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_provinciaUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_comuneUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_CAPUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_civicoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_indirizzoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progettista_numero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_Ordine = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Progettista_Titolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Nattivita2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoclasse2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Categoria2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoclasse = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.modifica_attivita_esistente = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.nuovo_insediamento = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.SuspendLayout()
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 51)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel11.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel11.TabIndex = 222
        Me.LogicalLabel11.Text = "NULLA OSTA DI FATTIBILITA’"
        Me.LogicalLabel11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 27)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel10.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel10.TabIndex = 221
        Me.LogicalLabel10.Text = "ai sensi dell’art. 8 del DPR 01/08/2011 n. 151 il"
        Me.LogicalLabel10.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 3)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel9.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel9.TabIndex = 220
        Me.LogicalLabel9.Text = "C H I E D E"
        Me.LogicalLabel9.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Attivita_CAP
        '
        Me.Attivita_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_CAP.Border.Class = "TextBoxBorder"
        Me.Attivita_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.Location = New System.Drawing.Point(783, 129)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(106, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_CAP.TabIndex = 5
        Me.Attivita_CAP.Text = ""
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_CAP.ValoreMaxValidazione = 0
        Me.Attivita_CAP.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.WatermarkText = "c.a.p. "
        '
        'Attivita_Civico
        '
        Me.Attivita_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_Civico.Border.Class = "TextBoxBorder"
        Me.Attivita_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.Location = New System.Drawing.Point(681, 129)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Civico.TabIndex = 4
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Civico.ValoreMaxValidazione = 0
        Me.Attivita_Civico.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 429)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 27)
        Me.LogicalLabel8.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel8.TabIndex = 219
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'Progettista_PECUfficio
        '
        Me.Progettista_PECUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_PECUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_PECUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_PECUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_PECUfficio.Location = New System.Drawing.Point(440, 384)
        Me.Progettista_PECUfficio.Name = "Progettista_PECUfficio"
        Me.Progettista_PECUfficio.PreventEnterBeep = True
        Me.Progettista_PECUfficio.Size = New System.Drawing.Size(449, 21)
        Me.Progettista_PECUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_PECUfficio.TabIndex = 27
        Me.Progettista_PECUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_PECUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_PECUfficio.ValoreMaxValidazione = 0
        Me.Progettista_PECUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_PECUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_PECUfficio.WatermarkText = "indirizzo di posta elettronica certificata "
        '
        'Progettista_mailUfficio
        '
        Me.Progettista_mailUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_mailUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_mailUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_mailUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_mailUfficio.Location = New System.Drawing.Point(15, 384)
        Me.Progettista_mailUfficio.Name = "Progettista_mailUfficio"
        Me.Progettista_mailUfficio.PreventEnterBeep = True
        Me.Progettista_mailUfficio.Size = New System.Drawing.Size(419, 21)
        Me.Progettista_mailUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_mailUfficio.TabIndex = 26
        Me.Progettista_mailUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_mailUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_mailUfficio.ValoreMaxValidazione = 0
        Me.Progettista_mailUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_mailUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_mailUfficio.WatermarkText = "indirizzo di posta elettronica"
        '
        'Progettista_telefonoUfficio
        '
        Me.Progettista_telefonoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_telefonoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_telefonoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_telefonoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_telefonoUfficio.Location = New System.Drawing.Point(665, 357)
        Me.Progettista_telefonoUfficio.Name = "Progettista_telefonoUfficio"
        Me.Progettista_telefonoUfficio.PreventEnterBeep = True
        Me.Progettista_telefonoUfficio.Size = New System.Drawing.Size(224, 21)
        Me.Progettista_telefonoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_telefonoUfficio.TabIndex = 25
        Me.Progettista_telefonoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_telefonoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_telefonoUfficio.ValoreMaxValidazione = 0
        Me.Progettista_telefonoUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_telefonoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_telefonoUfficio.WatermarkText = "telefono"
        '
        'Progettista_provinciaUfficio
        '
        Me.Progettista_provinciaUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_provinciaUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_provinciaUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_provinciaUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_provinciaUfficio.Location = New System.Drawing.Point(517, 357)
        Me.Progettista_provinciaUfficio.Name = "Progettista_provinciaUfficio"
        Me.Progettista_provinciaUfficio.PreventEnterBeep = True
        Me.Progettista_provinciaUfficio.Size = New System.Drawing.Size(142, 21)
        Me.Progettista_provinciaUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_provinciaUfficio.TabIndex = 24
        Me.Progettista_provinciaUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_provinciaUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_provinciaUfficio.ValoreMaxValidazione = 0
        Me.Progettista_provinciaUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_provinciaUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_provinciaUfficio.WatermarkText = "provincia "
        '
        'Progettista_comuneUfficio
        '
        Me.Progettista_comuneUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_comuneUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_comuneUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_comuneUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_comuneUfficio.Location = New System.Drawing.Point(149, 357)
        Me.Progettista_comuneUfficio.Name = "Progettista_comuneUfficio"
        Me.Progettista_comuneUfficio.PreventEnterBeep = True
        Me.Progettista_comuneUfficio.Size = New System.Drawing.Size(362, 21)
        Me.Progettista_comuneUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_comuneUfficio.TabIndex = 23
        Me.Progettista_comuneUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_comuneUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_comuneUfficio.ValoreMaxValidazione = 0
        Me.Progettista_comuneUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_comuneUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_comuneUfficio.WatermarkText = "comune"
        '
        'Progettista_CAPUfficio
        '
        Me.Progettista_CAPUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_CAPUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_CAPUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_CAPUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_CAPUfficio.Location = New System.Drawing.Point(15, 357)
        Me.Progettista_CAPUfficio.Name = "Progettista_CAPUfficio"
        Me.Progettista_CAPUfficio.PreventEnterBeep = True
        Me.Progettista_CAPUfficio.Size = New System.Drawing.Size(128, 21)
        Me.Progettista_CAPUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_CAPUfficio.TabIndex = 22
        Me.Progettista_CAPUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_CAPUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_CAPUfficio.ValoreMaxValidazione = 0
        Me.Progettista_CAPUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_CAPUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_CAPUfficio.WatermarkText = "c.a.p."
        '
        'Progettista_civicoUfficio
        '
        Me.Progettista_civicoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_civicoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_civicoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_civicoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_civicoUfficio.Location = New System.Drawing.Point(665, 330)
        Me.Progettista_civicoUfficio.Name = "Progettista_civicoUfficio"
        Me.Progettista_civicoUfficio.PreventEnterBeep = True
        Me.Progettista_civicoUfficio.Size = New System.Drawing.Size(224, 21)
        Me.Progettista_civicoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_civicoUfficio.TabIndex = 21
        Me.Progettista_civicoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_civicoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_civicoUfficio.ValoreMaxValidazione = 0
        Me.Progettista_civicoUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_civicoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_civicoUfficio.WatermarkText = "n. civico"
        '
        'Progettista_indirizzoUfficio
        '
        Me.Progettista_indirizzoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_indirizzoUfficio.Border.Class = "TextBoxBorder"
        Me.Progettista_indirizzoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_indirizzoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_indirizzoUfficio.Location = New System.Drawing.Point(149, 330)
        Me.Progettista_indirizzoUfficio.Name = "Progettista_indirizzoUfficio"
        Me.Progettista_indirizzoUfficio.PreventEnterBeep = True
        Me.Progettista_indirizzoUfficio.Size = New System.Drawing.Size(510, 21)
        Me.Progettista_indirizzoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_indirizzoUfficio.TabIndex = 20
        Me.Progettista_indirizzoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_indirizzoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_indirizzoUfficio.ValoreMaxValidazione = 0
        Me.Progettista_indirizzoUfficio.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_indirizzoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_indirizzoUfficio.WatermarkText = "indirizzo"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(15, 328)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(86, 19)
        Me.LogicalLabel7.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel7.TabIndex = 215
        Me.LogicalLabel7.Text = "con Ufficio in"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(574, 301)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(80, 19)
        Me.LogicalLabel6.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel6.TabIndex = 213
        Me.LogicalLabel6.Text = "n. iscrizione"
        '
        'Progettista_numero
        '
        Me.Progettista_numero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_numero.Border.Class = "TextBoxBorder"
        Me.Progettista_numero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_numero.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_numero.Location = New System.Drawing.Point(665, 303)
        Me.Progettista_numero.Name = "Progettista_numero"
        Me.Progettista_numero.PreventEnterBeep = True
        Me.Progettista_numero.Size = New System.Drawing.Size(224, 21)
        Me.Progettista_numero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_numero.TabIndex = 19
        Me.Progettista_numero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_numero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_numero.ValoreMaxValidazione = 0
        Me.Progettista_numero.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_numero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_numero.WatermarkText = "n. iscrizione"
        '
        'Progettista_Ordine
        '
        Me.Progettista_Ordine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_Ordine.Border.Class = "TextBoxBorder"
        Me.Progettista_Ordine.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Ordine.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Ordine.Location = New System.Drawing.Point(354, 303)
        Me.Progettista_Ordine.Name = "Progettista_Ordine"
        Me.Progettista_Ordine.PreventEnterBeep = True
        Me.Progettista_Ordine.Size = New System.Drawing.Size(214, 21)
        Me.Progettista_Ordine.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_Ordine.TabIndex = 18
        Me.Progettista_Ordine.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_Ordine.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_Ordine.ValoreMaxValidazione = 0
        Me.Progettista_Ordine.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_Ordine.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Ordine.WatermarkText = "ordine/collegio"
        '
        'Progettista_Nome
        '
        Me.Progettista_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_Nome.Border.Class = "TextBoxBorder"
        Me.Progettista_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Nome.Location = New System.Drawing.Point(517, 274)
        Me.Progettista_Nome.Name = "Progettista_Nome"
        Me.Progettista_Nome.PreventEnterBeep = True
        Me.Progettista_Nome.Size = New System.Drawing.Size(372, 21)
        Me.Progettista_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_Nome.TabIndex = 17
        Me.Progettista_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_Nome.ValoreMaxValidazione = 0
        Me.Progettista_Nome.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Nome.WatermarkText = "Nome"
        '
        'Progettista_Cognome
        '
        Me.Progettista_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_Cognome.Border.Class = "TextBoxBorder"
        Me.Progettista_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Cognome.Location = New System.Drawing.Point(149, 274)
        Me.Progettista_Cognome.Name = "Progettista_Cognome"
        Me.Progettista_Cognome.PreventEnterBeep = True
        Me.Progettista_Cognome.Size = New System.Drawing.Size(362, 21)
        Me.Progettista_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_Cognome.TabIndex = 16
        Me.Progettista_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_Cognome.ValoreMaxValidazione = 0
        Me.Progettista_Cognome.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Cognome.WatermarkText = "Cognome"
        '
        'Progettista_Titolo
        '
        Me.Progettista_Titolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Progettista_Titolo.Border.Class = "TextBoxBorder"
        Me.Progettista_Titolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progettista_Titolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Titolo.Location = New System.Drawing.Point(15, 274)
        Me.Progettista_Titolo.Name = "Progettista_Titolo"
        Me.Progettista_Titolo.PreventEnterBeep = True
        Me.Progettista_Titolo.Size = New System.Drawing.Size(128, 21)
        Me.Progettista_Titolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Progettista_Titolo.TabIndex = 15
        Me.Progettista_Titolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Progettista_Titolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Progettista_Titolo.ValoreMaxValidazione = 0
        Me.Progettista_Titolo.ValoreMinValidazione = 0
        '
        '
        '
        Me.Progettista_Titolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Progettista_Titolo.WatermarkText = "Titolo professionale"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 301)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(342, 19)
        Me.LogicalLabel5.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel5.TabIndex = 205
        Me.LogicalLabel5.Text = "iscritto all’Albo professionale dell’Ordine/Collegio di "
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 249)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(382, 19)
        Me.LogicalLabel4.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel4.TabIndex = 204
        Me.LogicalLabel4.Text = "La documentazione tecnico progettuale è sottoscritta da:  "
        '
        'Nattivita2
        '
        Me.Nattivita2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nattivita2.Border.Class = "TextBoxBorder"
        Me.Nattivita2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nattivita2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita2.Location = New System.Drawing.Point(589, 210)
        Me.Nattivita2.Name = "Nattivita2"
        Me.Nattivita2.PreventEnterBeep = True
        Me.Nattivita2.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Nattivita2.TabIndex = 12
        Me.Nattivita2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Nattivita2.ValoreMaxValidazione = 0
        Me.Nattivita2.ValoreMinValidazione = 0
        '
        '
        '
        Me.Nattivita2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita2.WatermarkText = "numero"
        '
        'Sottoclasse2
        '
        Me.Sottoclasse2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoclasse2.Border.Class = "TextBoxBorder"
        Me.Sottoclasse2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoclasse2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse2.Location = New System.Drawing.Point(691, 210)
        Me.Sottoclasse2.Name = "Sottoclasse2"
        Me.Sottoclasse2.PreventEnterBeep = True
        Me.Sottoclasse2.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoclasse2.TabIndex = 13
        Me.Sottoclasse2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sottoclasse2.ValoreMaxValidazione = 0
        Me.Sottoclasse2.ValoreMinValidazione = 0
        '
        '
        '
        Me.Sottoclasse2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse2.WatermarkText = "sotto classe"
        '
        'Categoria2
        '
        Me.Categoria2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria2.Border.Class = "TextBoxBorder"
        Me.Categoria2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria2.Location = New System.Drawing.Point(793, 210)
        Me.Categoria2.Name = "Categoria2"
        Me.Categoria2.PreventEnterBeep = True
        Me.Categoria2.Size = New System.Drawing.Size(96, 21)
        Me.Categoria2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Categoria2.TabIndex = 14
        Me.Categoria2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Categoria2.ValoreMaxValidazione = 0
        Me.Categoria2.ValoreMinValidazione = 0
        '
        '
        '
        Me.Categoria2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria2.WatermarkText = "categoria"
        '
        'Nattivita
        '
        Me.Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nattivita.Border.Class = "TextBoxBorder"
        Me.Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita.Location = New System.Drawing.Point(589, 183)
        Me.Nattivita.Name = "Nattivita"
        Me.Nattivita.PreventEnterBeep = True
        Me.Nattivita.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Nattivita.TabIndex = 9
        Me.Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Nattivita.ValoreMaxValidazione = 0
        Me.Nattivita.ValoreMinValidazione = 0
        '
        '
        '
        Me.Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita.WatermarkText = "numero"
        '
        'Sottoclasse
        '
        Me.Sottoclasse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoclasse.Border.Class = "TextBoxBorder"
        Me.Sottoclasse.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoclasse.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse.Location = New System.Drawing.Point(691, 183)
        Me.Sottoclasse.Name = "Sottoclasse"
        Me.Sottoclasse.PreventEnterBeep = True
        Me.Sottoclasse.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoclasse.TabIndex = 10
        Me.Sottoclasse.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sottoclasse.ValoreMaxValidazione = 0
        Me.Sottoclasse.ValoreMinValidazione = 0
        '
        '
        '
        Me.Sottoclasse.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse.WatermarkText = "sotto classe"
        '
        'Categoria
        '
        Me.Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria.Border.Class = "TextBoxBorder"
        Me.Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria.Location = New System.Drawing.Point(793, 183)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.PreventEnterBeep = True
        Me.Categoria.Size = New System.Drawing.Size(96, 21)
        Me.Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Categoria.TabIndex = 11
        Me.Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Categoria.ValoreMaxValidazione = 0
        Me.Categoria.ValoreMinValidazione = 0
        '
        '
        '
        Me.Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria.WatermarkText = "categoria"
        '
        'Attivita_Indirizzo
        '
        Me.Attivita_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Attivita_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(217, 129)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(458, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Indirizzo.TabIndex = 3
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.WatermarkText = "indirizzo"
        '
        'Attivita
        '
        Me.Attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita.Border.Class = "TextBoxBorder"
        Me.Attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.Location = New System.Drawing.Point(217, 102)
        Me.Attivita.Name = "Attivita"
        Me.Attivita.PreventEnterBeep = True
        Me.Attivita.Size = New System.Drawing.Size(672, 21)
        Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita.TabIndex = 2
        Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita.ValoreMaxValidazione = 0
        Me.Attivita.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.WatermarkText = "tipo di attività  (albergo, scuola, etc.)"
        '
        'Attivita_telefono
        '
        Me.Attivita_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_telefono.Border.Class = "TextBoxBorder"
        Me.Attivita_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.Location = New System.Drawing.Point(619, 156)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(270, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_telefono.TabIndex = 8
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_telefono.ValoreMaxValidazione = 0
        Me.Attivita_telefono.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.WatermarkText = "telefono "
        '
        'Attivita_Provincia
        '
        Me.Attivita_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_Provincia.Border.Class = "TextBoxBorder"
        Me.Attivita_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.Location = New System.Drawing.Point(517, 156)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Provincia.TabIndex = 7
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Provincia.ValoreMaxValidazione = 0
        Me.Attivita_Provincia.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 183)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(484, 19)
        Me.LogicalLabel3.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel3.TabIndex = 189
        Me.LogicalLabel3.Text = "La/e attività oggetto di valutazione sono individuate¹ ai n./sotto classe/ cat."
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 127)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel2.TabIndex = 186
        Me.LogicalLabel2.Text = "sita in "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 102)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(184, 19)
        Me.LogicalLabel1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LogicalLabel1.TabIndex = 185
        Me.LogicalLabel1.Text = "relativi all’attività  principale:"
        '
        'modifica_attivita_esistente
        '
        Me.modifica_attivita_esistente.BackColor = System.Drawing.Color.White
        Me.modifica_attivita_esistente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.modifica_attivita_esistente.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.modifica_attivita_esistente.ForeColor = System.Drawing.Color.Black
        Me.modifica_attivita_esistente.Location = New System.Drawing.Point(431, 73)
        Me.modifica_attivita_esistente.Name = "modifica_attivita_esistente"
        Me.modifica_attivita_esistente.Size = New System.Drawing.Size(194, 23)
        Me.modifica_attivita_esistente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.modifica_attivita_esistente.TabIndex = 1
        Me.modifica_attivita_esistente.Text = "modifica attività esistente "
        '
        'Attivita_Comune
        '
        Me.Attivita_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_Comune.Border.Class = "TextBoxBorder"
        Me.Attivita_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 156)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Comune.TabIndex = 6
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Comune.ValoreMaxValidazione = 0
        Me.Attivita_Comune.ValoreMinValidazione = 0
        '
        '
        '
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.Label1.TabIndex = 180
        Me.Label1.Text = "per i lavori di:"
        '
        'nuovo_insediamento
        '
        Me.nuovo_insediamento.BackColor = System.Drawing.Color.White
        Me.nuovo_insediamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.nuovo_insediamento.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.nuovo_insediamento.ForeColor = System.Drawing.Color.Black
        Me.nuovo_insediamento.Location = New System.Drawing.Point(217, 73)
        Me.nuovo_insediamento.Name = "nuovo_insediamento"
        Me.nuovo_insediamento.Size = New System.Drawing.Size(156, 23)
        Me.nuovo_insediamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.nuovo_insediamento.TabIndex = 0
        Me.nuovo_insediamento.Text = "nuovo insediamento"
        '
        'ctrPIN5_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Progettista_PECUfficio)
        Me.Controls.Add(Me.Progettista_mailUfficio)
        Me.Controls.Add(Me.Progettista_telefonoUfficio)
        Me.Controls.Add(Me.Progettista_provinciaUfficio)
        Me.Controls.Add(Me.Progettista_comuneUfficio)
        Me.Controls.Add(Me.Progettista_CAPUfficio)
        Me.Controls.Add(Me.Progettista_civicoUfficio)
        Me.Controls.Add(Me.Progettista_indirizzoUfficio)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.Progettista_numero)
        Me.Controls.Add(Me.Progettista_Ordine)
        Me.Controls.Add(Me.Progettista_Nome)
        Me.Controls.Add(Me.Progettista_Cognome)
        Me.Controls.Add(Me.Progettista_Titolo)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.Nattivita2)
        Me.Controls.Add(Me.Sottoclasse2)
        Me.Controls.Add(Me.Categoria2)
        Me.Controls.Add(Me.Nattivita)
        Me.Controls.Add(Me.Sottoclasse)
        Me.Controls.Add(Me.Categoria)
        Me.Controls.Add(Me.Attivita_Indirizzo)
        Me.Controls.Add(Me.Attivita)
        Me.Controls.Add(Me.Attivita_telefono)
        Me.Controls.Add(Me.Attivita_Provincia)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.modifica_attivita_esistente)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nuovo_insediamento)
        Me.Name = "ctrPIN5_A"
        Me.Size = New System.Drawing.Size(905, 462)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_PECUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_mailUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_telefonoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_provinciaUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_comuneUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_CAPUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_civicoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_indirizzoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_numero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Ordine As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Titolo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Nattivita2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents modifica_attivita_esistente As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents nuovo_insediamento As LOGICAL_ControlliBase.Controlli.LogicalCheckBox

End Class
