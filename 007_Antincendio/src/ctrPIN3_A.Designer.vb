<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrPIN3_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN3_A))
        Me.Sotto8 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Sotto7 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto6 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Classe_categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sotto5 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.NOAllega_asseverazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allega_asseverazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Allega_documentazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Numero_documenti_1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Numero_documenti2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Data_presentazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data2_presentazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data3_presentazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data4_presentazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        CType(Me.Data_presentazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_presentazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data2_presentazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data2_presentazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data3_presentazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data3_presentazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data4_presentazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data4_presentazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Sotto8
        '
        Me.Sotto8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto8.Border.Class = "TextBoxBorder"
        Me.Sotto8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto8.Location = New System.Drawing.Point(806, 353)
        Me.Sotto8.Name = "Sotto8"
        Me.Sotto8.PreventEnterBeep = True
        Me.Sotto8.Size = New System.Drawing.Size(83, 21)
        Me.Sotto8.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto8.TabIndex = 19
        Me.Sotto8.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto8.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto8.ValoreMaxValidazione = 0R
        Me.Sotto8.ValoreMinValidazione = 0R
        Me.Sotto8.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto4
        '
        Me.Sotto4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto4.Border.Class = "TextBoxBorder"
        Me.Sotto4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto4.Location = New System.Drawing.Point(450, 353)
        Me.Sotto4.Name = "Sotto4"
        Me.Sotto4.PreventEnterBeep = True
        Me.Sotto4.Size = New System.Drawing.Size(83, 21)
        Me.Sotto4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto4.TabIndex = 15
        Me.Sotto4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto4.ValoreMaxValidazione = 0R
        Me.Sotto4.ValoreMinValidazione = 0R
        Me.Sotto4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita_CAP
        '
        Me.Attivita_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_CAP.Border.Class = "TextBoxBorder"
        Me.Attivita_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.Location = New System.Drawing.Point(788, 272)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(101, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_CAP.TabIndex = 7
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_CAP.ValoreMaxValidazione = 0R
        Me.Attivita_CAP.ValoreMinValidazione = 0R
        Me.Attivita_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.WatermarkText = "c.a.p. "
        '
        'Attivita_Civico
        '
        Me.Attivita_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Civico.Border.Class = "TextBoxBorder"
        Me.Attivita_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.Location = New System.Drawing.Point(686, 272)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Civico.TabIndex = 6
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Civico.ValoreMaxValidazione = 0R
        Me.Attivita_Civico.ValoreMinValidazione = 0R
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(20, 705)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(869, 71)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel8.TabIndex = 82
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(20, 355)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(132, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel6.TabIndex = 75
        Me.LogicalLabel6.Text = "nn./sottoclasse/cat :"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(366, 326)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(276, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel4.TabIndex = 67
        Me.LogicalLabel4.Text = "e comprendente anche le attività di cui ai "
        '
        'Sotto7
        '
        Me.Sotto7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto7.Border.Class = "TextBoxBorder"
        Me.Sotto7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto7.Location = New System.Drawing.Point(717, 353)
        Me.Sotto7.Name = "Sotto7"
        Me.Sotto7.PreventEnterBeep = True
        Me.Sotto7.Size = New System.Drawing.Size(83, 21)
        Me.Sotto7.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto7.TabIndex = 18
        Me.Sotto7.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto7.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto7.ValoreMaxValidazione = 0R
        Me.Sotto7.ValoreMinValidazione = 0R
        Me.Sotto7.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto3
        '
        Me.Sotto3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto3.Border.Class = "TextBoxBorder"
        Me.Sotto3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto3.Location = New System.Drawing.Point(361, 353)
        Me.Sotto3.Name = "Sotto3"
        Me.Sotto3.PreventEnterBeep = True
        Me.Sotto3.Size = New System.Drawing.Size(83, 21)
        Me.Sotto3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto3.TabIndex = 14
        Me.Sotto3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto3.ValoreMaxValidazione = 0R
        Me.Sotto3.ValoreMinValidazione = 0R
        Me.Sotto3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto2
        '
        Me.Sotto2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto2.Border.Class = "TextBoxBorder"
        Me.Sotto2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto2.Location = New System.Drawing.Point(272, 353)
        Me.Sotto2.Name = "Sotto2"
        Me.Sotto2.PreventEnterBeep = True
        Me.Sotto2.Size = New System.Drawing.Size(83, 21)
        Me.Sotto2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto2.TabIndex = 13
        Me.Sotto2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto2.ValoreMaxValidazione = 0R
        Me.Sotto2.ValoreMinValidazione = 0R
        Me.Sotto2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto6
        '
        Me.Sotto6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto6.Border.Class = "TextBoxBorder"
        Me.Sotto6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto6.Location = New System.Drawing.Point(628, 353)
        Me.Sotto6.Name = "Sotto6"
        Me.Sotto6.PreventEnterBeep = True
        Me.Sotto6.Size = New System.Drawing.Size(83, 21)
        Me.Sotto6.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto6.TabIndex = 17
        Me.Sotto6.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto6.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto6.ValoreMaxValidazione = 0R
        Me.Sotto6.ValoreMinValidazione = 0R
        Me.Sotto6.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Classe_categoria
        '
        Me.Classe_categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Classe_categoria.Border.Class = "TextBoxBorder"
        Me.Classe_categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Classe_categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Classe_categoria.Location = New System.Drawing.Point(262, 326)
        Me.Classe_categoria.Name = "Classe_categoria"
        Me.Classe_categoria.PreventEnterBeep = True
        Me.Classe_categoria.Size = New System.Drawing.Size(98, 21)
        Me.Classe_categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Classe_categoria.TabIndex = 11
        Me.Classe_categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Classe_categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Classe_categoria.ValoreMaxValidazione = 0R
        Me.Classe_categoria.ValoreMinValidazione = 0R
        Me.Classe_categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto1
        '
        Me.Sotto1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto1.Border.Class = "TextBoxBorder"
        Me.Sotto1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto1.Location = New System.Drawing.Point(183, 353)
        Me.Sotto1.Name = "Sotto1"
        Me.Sotto1.PreventEnterBeep = True
        Me.Sotto1.Size = New System.Drawing.Size(83, 21)
        Me.Sotto1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto1.TabIndex = 12
        Me.Sotto1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto1.ValoreMaxValidazione = 0R
        Me.Sotto1.ValoreMinValidazione = 0R
        Me.Sotto1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Sotto5
        '
        Me.Sotto5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Sotto5.Border.Class = "TextBoxBorder"
        Me.Sotto5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sotto5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sotto5.Location = New System.Drawing.Point(539, 353)
        Me.Sotto5.Name = "Sotto5"
        Me.Sotto5.PreventEnterBeep = True
        Me.Sotto5.Size = New System.Drawing.Size(83, 21)
        Me.Sotto5.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sotto5.TabIndex = 16
        Me.Sotto5.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Sotto5.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Sotto5.ValoreMaxValidazione = 0R
        Me.Sotto5.ValoreMinValidazione = 0R
        Me.Sotto5.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita_Indirizzo
        '
        Me.Attivita_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Attivita_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(75, 272)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(605, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Indirizzo.TabIndex = 5
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0R
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0R
        Me.Attivita_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.WatermarkText = "indirizzo"
        '
        'Attivita
        '
        Me.Attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita.Border.Class = "TextBoxBorder"
        Me.Attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.Location = New System.Drawing.Point(344, 245)
        Me.Attivita.Name = "Attivita"
        Me.Attivita.PreventEnterBeep = True
        Me.Attivita.Size = New System.Drawing.Size(545, 21)
        Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita.TabIndex = 4
        Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita.ValoreMaxValidazione = 0R
        Me.Attivita.ValoreMinValidazione = 0R
        Me.Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.WatermarkText = "tipo di attività  (albergo, scuola, centrale termica, etc.) "
        '
        'Attivita_telefono
        '
        Me.Attivita_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_telefono.Border.Class = "TextBoxBorder"
        Me.Attivita_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.Location = New System.Drawing.Point(624, 299)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(265, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_telefono.TabIndex = 10
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_telefono.ValoreMaxValidazione = 0R
        Me.Attivita_telefono.ValoreMinValidazione = 0R
        Me.Attivita_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.WatermarkText = "telefono "
        '
        'Attivita_Provincia
        '
        Me.Attivita_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Provincia.Border.Class = "TextBoxBorder"
        Me.Attivita_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.Location = New System.Drawing.Point(522, 299)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Provincia.TabIndex = 9
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Provincia.ValoreMaxValidazione = 0R
        Me.Attivita_Provincia.ValoreMinValidazione = 0R
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(20, 326)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(223, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel3.TabIndex = 52
        Me.LogicalLabel3.Text = "individuata² al n./sotto classe/ cat."
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(20, 270)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel2.TabIndex = 49
        Me.LogicalLabel2.Text = "sita in "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(20, 245)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(302, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel1.TabIndex = 48
        Me.LogicalLabel1.Text = "relative e/o ricomprese all’attività principale di:"
        '
        'NOAllega_asseverazione
        '
        Me.NOAllega_asseverazione.BackColor = System.Drawing.Color.White
        Me.NOAllega_asseverazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.NOAllega_asseverazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.NOAllega_asseverazione.ForeColor = System.Drawing.Color.Black
        Me.NOAllega_asseverazione.Location = New System.Drawing.Point(20, 537)
        Me.NOAllega_asseverazione.Name = "NOAllega_asseverazione"
        Me.NOAllega_asseverazione.Size = New System.Drawing.Size(869, 63)
        Me.NOAllega_asseverazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.NOAllega_asseverazione.TabIndex = 21
        Me.NOAllega_asseverazione.Text = resources.GetString("NOAllega_asseverazione.Text")
        '
        'Attivita_Comune
        '
        Me.Attivita_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Comune.Border.Class = "TextBoxBorder"
        Me.Attivita_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.Location = New System.Drawing.Point(20, 299)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Comune.TabIndex = 8
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Attivita_Comune.ValoreMaxValidazione = 0R
        Me.Attivita_Comune.ValoreMinValidazione = 0R
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
        '
        'Allega_asseverazione
        '
        Me.Allega_asseverazione.BackColor = System.Drawing.Color.White
        Me.Allega_asseverazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allega_asseverazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Allega_asseverazione.ForeColor = System.Drawing.Color.Black
        Me.Allega_asseverazione.Location = New System.Drawing.Point(20, 508)
        Me.Allega_asseverazione.Name = "Allega_asseverazione"
        Me.Allega_asseverazione.Size = New System.Drawing.Size(424, 23)
        Me.Allega_asseverazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Allega_asseverazione.TabIndex = 20
        Me.Allega_asseverazione.Text = "Allega ""Asseverazione³"", a firma di professionista antincendio;"
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(20, 3)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(864, 16)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel9.TabIndex = 83
        Me.LogicalLabel9.Text = "responsabile dell’attività sotto specificata, "
        Me.LogicalLabel9.WordWrap = True
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(20, 25)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(869, 35)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel10.TabIndex = 84
        Me.LogicalLabel10.Text = "consapevole delle conseguenze penali e amministrative previste dagli artt. 75 e 7" & _
    "6 del D.P.R. 445/2000 in caso di dichiarazioni mendaci e formazione o uso di att" & _
    "i falsi "
        Me.LogicalLabel10.WordWrap = True
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(20, 66)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(869, 19)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel11.TabIndex = 85
        Me.LogicalLabel11.Text = "D I C H I A R A"
        Me.LogicalLabel11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(20, 91)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(864, 32)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel12.TabIndex = 86
        Me.LogicalLabel12.Text = "l’assenza di variazione delle condizioni di sicurezza antincendio rispetto a quan" & _
    "to in precedenza segnalato, con la/e SCIA¹ presentate:"
        Me.LogicalLabel12.WordWrap = True
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(20, 380)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(869, 49)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel7.TabIndex = 87
        Me.LogicalLabel7.Text = resources.GetString("LogicalLabel7.Text")
        Me.LogicalLabel7.WordWrap = True
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(20, 435)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(869, 67)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel13.TabIndex = 88
        Me.LogicalLabel13.Text = resources.GetString("LogicalLabel13.Text")
        Me.LogicalLabel13.WordWrap = True
        '
        'Allega_documentazione
        '
        Me.Allega_documentazione.BackColor = System.Drawing.Color.White
        Me.Allega_documentazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allega_documentazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Allega_documentazione.ForeColor = System.Drawing.Color.Black
        Me.Allega_documentazione.Location = New System.Drawing.Point(20, 606)
        Me.Allega_documentazione.Name = "Allega_documentazione"
        Me.Allega_documentazione.Size = New System.Drawing.Size(864, 39)
        Me.Allega_documentazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Allega_documentazione.TabIndex = 22
        Me.Allega_documentazione.Text = "Allega la seguente documentazione ai fini delle modifiche di cui all’art. 4, comm" & _
    "a 8, del Decreto del Ministro dell’Interno del 7.8.2012: "
        '
        'Numero_documenti_1
        '
        Me.Numero_documenti_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Numero_documenti_1.Border.Class = "TextBoxBorder"
        Me.Numero_documenti_1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Numero_documenti_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti_1.Location = New System.Drawing.Point(20, 651)
        Me.Numero_documenti_1.Name = "Numero_documenti_1"
        Me.Numero_documenti_1.PreventEnterBeep = True
        Me.Numero_documenti_1.Size = New System.Drawing.Size(869, 21)
        Me.Numero_documenti_1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Numero_documenti_1.TabIndex = 23
        Me.Numero_documenti_1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Numero_documenti_1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Numero_documenti_1.ValoreMaxValidazione = 0R
        Me.Numero_documenti_1.ValoreMinValidazione = 0R
        Me.Numero_documenti_1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti_1.WatermarkText = "(specificare numero e tipologia dei documenti allegati) "
        '
        'Numero_documenti2
        '
        Me.Numero_documenti2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Numero_documenti2.Border.Class = "TextBoxBorder"
        Me.Numero_documenti2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Numero_documenti2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti2.Location = New System.Drawing.Point(20, 678)
        Me.Numero_documenti2.Name = "Numero_documenti2"
        Me.Numero_documenti2.PreventEnterBeep = True
        Me.Numero_documenti2.Size = New System.Drawing.Size(869, 21)
        Me.Numero_documenti2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Numero_documenti2.TabIndex = 24
        Me.Numero_documenti2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrSQL
        Me.Numero_documenti2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Numero_documenti2.ValoreMaxValidazione = 0R
        Me.Numero_documenti2.ValoreMinValidazione = 0R
        Me.Numero_documenti2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti2.WatermarkText = "(specificare numero e tipologia dei documenti allegati) "
        '
        'Data_presentazione
        '
        Me.Data_presentazione.BorderColor = System.Drawing.Color.Silver
        Me.Data_presentazione.Calendar.AllowMultipleSelection = False
        Me.Data_presentazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_presentazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_presentazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_presentazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_presentazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_presentazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_presentazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_presentazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_presentazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_presentazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_presentazione.Calendar.Iso8601CalenderFormat = False
        Me.Data_presentazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_presentazione.Calendar.Name = "monthCalendar"
        Me.Data_presentazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_presentazione.Calendar.TabIndex = 0
        Me.Data_presentazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_presentazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data_presentazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_presentazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_presentazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_presentazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_presentazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_presentazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data_presentazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_presentazione.Calendar.NoneButton.Visible = False
        Me.Data_presentazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_presentazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_presentazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_presentazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_presentazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_presentazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data_presentazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_presentazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_presentazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_presentazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_presentazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_presentazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_presentazione.DropDownImage = Nothing
        Me.Data_presentazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_presentazione.EnableNullDate = False
        Me.Data_presentazione.FlatDropButton = True
        Me.Data_presentazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_presentazione.ForeColor = System.Drawing.Color.Black
        Me.Data_presentazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_presentazione.Location = New System.Drawing.Point(471, 132)
        Me.Data_presentazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_presentazione.MinValue = New Date(CType(0, Long))
        Me.Data_presentazione.Name = "Data_presentazione"
        Me.Data_presentazione.NoneButtonVisible = False
        Me.Data_presentazione.NullString = "__ / __ / ____"
        Me.Data_presentazione.ShowCheckBox = False
        Me.Data_presentazione.Size = New System.Drawing.Size(94, 21)
        Me.Data_presentazione.Spacing = 1
        Me.Data_presentazione.TabIndex = 89
        Me.Data_presentazione.UseCurrentCulture = True
        Me.Data_presentazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data2_presentazione
        '
        Me.Data2_presentazione.BorderColor = System.Drawing.Color.Silver
        Me.Data2_presentazione.Calendar.AllowMultipleSelection = False
        Me.Data2_presentazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data2_presentazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data2_presentazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data2_presentazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data2_presentazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_presentazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data2_presentazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_presentazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data2_presentazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data2_presentazione.Calendar.Iso8601CalenderFormat = False
        Me.Data2_presentazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data2_presentazione.Calendar.Name = "monthCalendar"
        Me.Data2_presentazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data2_presentazione.Calendar.TabIndex = 0
        Me.Data2_presentazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data2_presentazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data2_presentazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_presentazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data2_presentazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data2_presentazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data2_presentazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data2_presentazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data2_presentazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data2_presentazione.Calendar.NoneButton.Visible = False
        Me.Data2_presentazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_presentazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data2_presentazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data2_presentazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data2_presentazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data2_presentazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data2_presentazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data2_presentazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_presentazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data2_presentazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data2_presentazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_presentazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data2_presentazione.DropDownImage = Nothing
        Me.Data2_presentazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data2_presentazione.EnableNullDate = False
        Me.Data2_presentazione.FlatDropButton = True
        Me.Data2_presentazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_presentazione.ForeColor = System.Drawing.Color.Black
        Me.Data2_presentazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data2_presentazione.Location = New System.Drawing.Point(471, 159)
        Me.Data2_presentazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data2_presentazione.MinValue = New Date(CType(0, Long))
        Me.Data2_presentazione.Name = "Data2_presentazione"
        Me.Data2_presentazione.NoneButtonVisible = False
        Me.Data2_presentazione.NullString = "__ / __ / ____"
        Me.Data2_presentazione.ShowCheckBox = False
        Me.Data2_presentazione.Size = New System.Drawing.Size(94, 21)
        Me.Data2_presentazione.Spacing = 1
        Me.Data2_presentazione.TabIndex = 90
        Me.Data2_presentazione.UseCurrentCulture = True
        Me.Data2_presentazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data3_presentazione
        '
        Me.Data3_presentazione.BorderColor = System.Drawing.Color.Silver
        Me.Data3_presentazione.Calendar.AllowMultipleSelection = False
        Me.Data3_presentazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data3_presentazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data3_presentazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data3_presentazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data3_presentazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data3_presentazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data3_presentazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data3_presentazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data3_presentazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data3_presentazione.Calendar.Iso8601CalenderFormat = False
        Me.Data3_presentazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data3_presentazione.Calendar.Name = "monthCalendar"
        Me.Data3_presentazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data3_presentazione.Calendar.TabIndex = 0
        Me.Data3_presentazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data3_presentazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data3_presentazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data3_presentazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data3_presentazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data3_presentazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data3_presentazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data3_presentazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data3_presentazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data3_presentazione.Calendar.NoneButton.Visible = False
        Me.Data3_presentazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data3_presentazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data3_presentazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data3_presentazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data3_presentazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data3_presentazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data3_presentazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data3_presentazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data3_presentazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data3_presentazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data3_presentazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data3_presentazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data3_presentazione.DropDownImage = Nothing
        Me.Data3_presentazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data3_presentazione.EnableNullDate = False
        Me.Data3_presentazione.FlatDropButton = True
        Me.Data3_presentazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data3_presentazione.ForeColor = System.Drawing.Color.Black
        Me.Data3_presentazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data3_presentazione.Location = New System.Drawing.Point(471, 186)
        Me.Data3_presentazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data3_presentazione.MinValue = New Date(CType(0, Long))
        Me.Data3_presentazione.Name = "Data3_presentazione"
        Me.Data3_presentazione.NoneButtonVisible = False
        Me.Data3_presentazione.NullString = "__ / __ / ____"
        Me.Data3_presentazione.ShowCheckBox = False
        Me.Data3_presentazione.Size = New System.Drawing.Size(94, 21)
        Me.Data3_presentazione.Spacing = 1
        Me.Data3_presentazione.TabIndex = 91
        Me.Data3_presentazione.UseCurrentCulture = True
        Me.Data3_presentazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data4_presentazione
        '
        Me.Data4_presentazione.BorderColor = System.Drawing.Color.Silver
        Me.Data4_presentazione.Calendar.AllowMultipleSelection = False
        Me.Data4_presentazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data4_presentazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data4_presentazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data4_presentazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data4_presentazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data4_presentazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data4_presentazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data4_presentazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data4_presentazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data4_presentazione.Calendar.Iso8601CalenderFormat = False
        Me.Data4_presentazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data4_presentazione.Calendar.Name = "monthCalendar"
        Me.Data4_presentazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data4_presentazione.Calendar.TabIndex = 0
        Me.Data4_presentazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data4_presentazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data4_presentazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data4_presentazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data4_presentazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data4_presentazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data4_presentazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data4_presentazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data4_presentazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data4_presentazione.Calendar.NoneButton.Visible = False
        Me.Data4_presentazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data4_presentazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data4_presentazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data4_presentazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data4_presentazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data4_presentazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data4_presentazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data4_presentazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data4_presentazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data4_presentazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data4_presentazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data4_presentazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data4_presentazione.DropDownImage = Nothing
        Me.Data4_presentazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data4_presentazione.EnableNullDate = False
        Me.Data4_presentazione.FlatDropButton = True
        Me.Data4_presentazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data4_presentazione.ForeColor = System.Drawing.Color.Black
        Me.Data4_presentazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data4_presentazione.Location = New System.Drawing.Point(471, 213)
        Me.Data4_presentazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data4_presentazione.MinValue = New Date(CType(0, Long))
        Me.Data4_presentazione.Name = "Data4_presentazione"
        Me.Data4_presentazione.NoneButtonVisible = False
        Me.Data4_presentazione.NullString = "__ / __ / ____"
        Me.Data4_presentazione.ShowCheckBox = False
        Me.Data4_presentazione.Size = New System.Drawing.Size(94, 21)
        Me.Data4_presentazione.Spacing = 1
        Me.Data4_presentazione.TabIndex = 92
        Me.Data4_presentazione.UseCurrentCulture = True
        Me.Data4_presentazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(335, 132)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(130, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel5.TabIndex = 93
        Me.LogicalLabel5.Text = "Data presentazione"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(335, 159)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(130, 19)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel14.TabIndex = 94
        Me.LogicalLabel14.Text = "Data presentazione"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(335, 186)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(130, 19)
        Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel15.TabIndex = 95
        Me.LogicalLabel15.Text = "Data presentazione"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel16.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel16.Location = New System.Drawing.Point(335, 213)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(130, 19)
        Me.LogicalLabel16.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.LogicalLabel16.TabIndex = 96
        Me.LogicalLabel16.Text = "Data presentazione"
        '
        'ctrPIN3_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LogicalLabel16)
        Me.Controls.Add(Me.LogicalLabel15)
        Me.Controls.Add(Me.LogicalLabel14)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.Data4_presentazione)
        Me.Controls.Add(Me.Data3_presentazione)
        Me.Controls.Add(Me.Data2_presentazione)
        Me.Controls.Add(Me.Data_presentazione)
        Me.Controls.Add(Me.Numero_documenti2)
        Me.Controls.Add(Me.Numero_documenti_1)
        Me.Controls.Add(Me.Allega_documentazione)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Sotto8)
        Me.Controls.Add(Me.Sotto4)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.Sotto7)
        Me.Controls.Add(Me.Sotto3)
        Me.Controls.Add(Me.Sotto2)
        Me.Controls.Add(Me.Sotto6)
        Me.Controls.Add(Me.Classe_categoria)
        Me.Controls.Add(Me.Sotto1)
        Me.Controls.Add(Me.Sotto5)
        Me.Controls.Add(Me.Attivita_Indirizzo)
        Me.Controls.Add(Me.Attivita)
        Me.Controls.Add(Me.Attivita_telefono)
        Me.Controls.Add(Me.Attivita_Provincia)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.NOAllega_asseverazione)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.Allega_asseverazione)
        Me.Name = "ctrPIN3_A"
        Me.Size = New System.Drawing.Size(905, 782)
        CType(Me.Data_presentazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_presentazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data2_presentazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data2_presentazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data3_presentazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data3_presentazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data4_presentazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data4_presentazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Sotto8 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Sotto7 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto6 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Classe_categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sotto5 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents NOAllega_asseverazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allega_asseverazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Allega_documentazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Numero_documenti_1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Numero_documenti2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Data_presentazione As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data2_presentazione As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data3_presentazione As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data4_presentazione As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
