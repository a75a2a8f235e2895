Partial Class ctrPIN21_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN21_A))
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoclasse3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nattivita3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nattivita2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoclasse2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoclasse = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Pin21 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Esistente_insediamento = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Nuovo_insediamento = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Nprotocollo2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Nprotocollo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.documentazioneTecnica = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.relazionetecnica = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Progetti_approvati = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Doc_prog1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Doc_prog2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Certif_stru = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_I = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_VIII = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_VII = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_VI = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_V = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_IV = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_III = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p4_II = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p5_1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.p5_2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.N_atti = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_elaborati = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ntotale_modelli = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI5 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI5 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC5 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI6 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI6 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC6 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI7 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI7 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC7 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_CI8 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DI8 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_DC8 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel19 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel20 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel22 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel23 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel24 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel25 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel26 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Ntotale_modelli_REI = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Dic_REI = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel27 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel28 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel29 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel30 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel31 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel32 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel33 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel34 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel35 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel36 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel37 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel38 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel39 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel40 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel41 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel42 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel43 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel44 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel45 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel46 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel47 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel48 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.N_Documenti_altro_1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Specifica_documenti_altro1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.N_Documenti_altro_2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Specifica_documenti_altro2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel49 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel50 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_Asseverazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data_progetto2 = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data_progetto = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        CType(Me.Data_Asseverazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_Asseverazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto2.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 6)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(874, 52)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 9
        Me.LogicalLabel3.Text = resources.GetString("LogicalLabel3.Text")
        Me.LogicalLabel3.WordWrap = True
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
        Me.Attivita_CAP.Location = New System.Drawing.Point(783, 117)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(106, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_CAP.TabIndex = 5
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_CAP.ValoreMaxValidazione = 0.0R
        Me.Attivita_CAP.ValoreMinValidazione = 0.0R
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
        Me.Attivita_Civico.Location = New System.Drawing.Point(681, 117)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_Civico.TabIndex = 4
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Civico.ValoreMaxValidazione = 0.0R
        Me.Attivita_Civico.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'Categoria3
        '
        Me.Categoria3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria3.Border.Class = "TextBoxBorder"
        Me.Categoria3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria3.Location = New System.Drawing.Point(689, 223)
        Me.Categoria3.Name = "Categoria3"
        Me.Categoria3.PreventEnterBeep = True
        Me.Categoria3.Size = New System.Drawing.Size(200, 21)
        Me.Categoria3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Categoria3.TabIndex = 17
        Me.Categoria3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria3.ValoreMaxValidazione = 0.0R
        Me.Categoria3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria3.WatermarkText = "categoria"
        '
        'Sottoclasse3
        '
        Me.Sottoclasse3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoclasse3.Border.Class = "TextBoxBorder"
        Me.Sottoclasse3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoclasse3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse3.Location = New System.Drawing.Point(483, 223)
        Me.Sottoclasse3.Name = "Sottoclasse3"
        Me.Sottoclasse3.PreventEnterBeep = True
        Me.Sottoclasse3.Size = New System.Drawing.Size(200, 21)
        Me.Sottoclasse3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Sottoclasse3.TabIndex = 16
        Me.Sottoclasse3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse3.ValoreMaxValidazione = 0.0R
        Me.Sottoclasse3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Sottoclasse3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse3.WatermarkText = "sotto classe"
        '
        'Nattivita3
        '
        Me.Nattivita3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nattivita3.Border.Class = "TextBoxBorder"
        Me.Nattivita3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nattivita3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita3.Location = New System.Drawing.Point(277, 223)
        Me.Nattivita3.Name = "Nattivita3"
        Me.Nattivita3.PreventEnterBeep = True
        Me.Nattivita3.Size = New System.Drawing.Size(200, 21)
        Me.Nattivita3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Nattivita3.TabIndex = 15
        Me.Nattivita3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita3.ValoreMaxValidazione = 0.0R
        Me.Nattivita3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Nattivita3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita3.WatermarkText = "numero"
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
        Me.Nattivita2.Location = New System.Drawing.Point(277, 196)
        Me.Nattivita2.Name = "Nattivita2"
        Me.Nattivita2.PreventEnterBeep = True
        Me.Nattivita2.Size = New System.Drawing.Size(200, 21)
        Me.Nattivita2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Nattivita2.TabIndex = 12
        Me.Nattivita2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita2.ValoreMaxValidazione = 0.0R
        Me.Nattivita2.ValoreMinValidazione = 0.0R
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
        Me.Sottoclasse2.Location = New System.Drawing.Point(483, 196)
        Me.Sottoclasse2.Name = "Sottoclasse2"
        Me.Sottoclasse2.PreventEnterBeep = True
        Me.Sottoclasse2.Size = New System.Drawing.Size(200, 21)
        Me.Sottoclasse2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Sottoclasse2.TabIndex = 13
        Me.Sottoclasse2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse2.ValoreMaxValidazione = 0.0R
        Me.Sottoclasse2.ValoreMinValidazione = 0.0R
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
        Me.Categoria2.Location = New System.Drawing.Point(689, 196)
        Me.Categoria2.Name = "Categoria2"
        Me.Categoria2.PreventEnterBeep = True
        Me.Categoria2.Size = New System.Drawing.Size(200, 21)
        Me.Categoria2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Categoria2.TabIndex = 14
        Me.Categoria2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria2.ValoreMaxValidazione = 0.0R
        Me.Categoria2.ValoreMinValidazione = 0.0R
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
        Me.Nattivita.Location = New System.Drawing.Point(277, 169)
        Me.Nattivita.Name = "Nattivita"
        Me.Nattivita.PreventEnterBeep = True
        Me.Nattivita.Size = New System.Drawing.Size(200, 21)
        Me.Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Nattivita.TabIndex = 9
        Me.Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita.ValoreMaxValidazione = 0.0R
        Me.Nattivita.ValoreMinValidazione = 0.0R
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
        Me.Sottoclasse.Location = New System.Drawing.Point(483, 169)
        Me.Sottoclasse.Name = "Sottoclasse"
        Me.Sottoclasse.PreventEnterBeep = True
        Me.Sottoclasse.Size = New System.Drawing.Size(200, 21)
        Me.Sottoclasse.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Sottoclasse.TabIndex = 10
        Me.Sottoclasse.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse.ValoreMaxValidazione = 0.0R
        Me.Sottoclasse.ValoreMinValidazione = 0.0R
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
        Me.Categoria.Location = New System.Drawing.Point(689, 169)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.PreventEnterBeep = True
        Me.Categoria.Size = New System.Drawing.Size(200, 21)
        Me.Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Categoria.TabIndex = 11
        Me.Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria.ValoreMaxValidazione = 0.0R
        Me.Categoria.ValoreMinValidazione = 0.0R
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
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(70, 117)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(605, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_Indirizzo.TabIndex = 3
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0.0R
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Attivita_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.WatermarkText = "indirizzo"
        '
        'Attivita_Pin21
        '
        Me.Attivita_Pin21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita_Pin21.Border.Class = "TextBoxBorder"
        Me.Attivita_Pin21.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Pin21.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Pin21.Location = New System.Drawing.Point(130, 90)
        Me.Attivita_Pin21.Name = "Attivita_Pin21"
        Me.Attivita_Pin21.PreventEnterBeep = True
        Me.Attivita_Pin21.Size = New System.Drawing.Size(759, 21)
        Me.Attivita_Pin21.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_Pin21.TabIndex = 2
        Me.Attivita_Pin21.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Pin21.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Pin21.ValoreMaxValidazione = 0.0R
        Me.Attivita_Pin21.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Attivita_Pin21.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Pin21.WatermarkText = "tipo di attività  (albergo, scuola, etc.) -  in caso di SCIA parziale indicare i "& _
    "riferimenti pertinenti¹"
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
        Me.Attivita_telefono.Location = New System.Drawing.Point(619, 144)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(270, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_telefono.TabIndex = 8
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_telefono.ValoreMaxValidazione = 0.0R
        Me.Attivita_telefono.ValoreMinValidazione = 0.0R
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
        Me.Attivita_Provincia.Location = New System.Drawing.Point(517, 144)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_Provincia.TabIndex = 7
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Provincia.ValoreMaxValidazione = 0.0R
        Me.Attivita_Provincia.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 171)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(240, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 30
        Me.LogicalLabel1.Text = "Individuata/e² ai n./sotto classe/ cat.:"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 115)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 28
        Me.LogicalLabel2.Text = "sita in "
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 90)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(109, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 25
        Me.LogicalLabel4.Text = "relativi all’attività"
        '
        'Esistente_insediamento
        '
        Me.Esistente_insediamento.BackColor = System.Drawing.Color.White
        Me.Esistente_insediamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Esistente_insediamento.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Esistente_insediamento.ForeColor = System.Drawing.Color.Black
        Me.Esistente_insediamento.Location = New System.Drawing.Point(431, 61)
        Me.Esistente_insediamento.Name = "Esistente_insediamento"
        Me.Esistente_insediamento.Size = New System.Drawing.Size(193, 23)
        Me.Esistente_insediamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Esistente_insediamento.TabIndex = 1
        Me.Esistente_insediamento.Text = "modifica attività esistente "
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
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 144)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Attivita_Comune.TabIndex = 6
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Comune.ValoreMaxValidazione = 0.0R
        Me.Attivita_Comune.ValoreMinValidazione = 0.0R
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
        Me.Label1.Location = New System.Drawing.Point(15, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "per i lavori di:"
        '
        'Nuovo_insediamento
        '
        Me.Nuovo_insediamento.BackColor = System.Drawing.Color.White
        Me.Nuovo_insediamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nuovo_insediamento.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Nuovo_insediamento.ForeColor = System.Drawing.Color.Black
        Me.Nuovo_insediamento.Location = New System.Drawing.Point(217, 61)
        Me.Nuovo_insediamento.Name = "Nuovo_insediamento"
        Me.Nuovo_insediamento.Size = New System.Drawing.Size(160, 23)
        Me.Nuovo_insediamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Nuovo_insediamento.TabIndex = 0
        Me.Nuovo_insediamento.Text = "nuovo insediamento"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 254)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(874, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 40
        Me.LogicalLabel5.Text = "VISTI"
        Me.LogicalLabel5.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel5.WordWrap = True
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 279)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(311, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 41
        Me.LogicalLabel6.Text = "- la documentazione tecnica di seguito indicata:"
        '
        'Nprotocollo2
        '
        Me.Nprotocollo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nprotocollo2.Border.Class = "TextBoxBorder"
        Me.Nprotocollo2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nprotocollo2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nprotocollo2.Location = New System.Drawing.Point(793, 324)
        Me.Nprotocollo2.Name = "Nprotocollo2"
        Me.Nprotocollo2.PreventEnterBeep = True
        Me.Nprotocollo2.Size = New System.Drawing.Size(96, 21)
        Me.Nprotocollo2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Nprotocollo2.TabIndex = 22
        Me.Nprotocollo2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nprotocollo2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nprotocollo2.ValoreMaxValidazione = 0.0R
        Me.Nprotocollo2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Nprotocollo2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(739, 326)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 103
        Me.LogicalLabel7.Text = "prot. n."
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(556, 326)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 102
        Me.LogicalLabel8.Text = "in data"
        '
        'Nprotocollo
        '
        Me.Nprotocollo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nprotocollo.Border.Class = "TextBoxBorder"
        Me.Nprotocollo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nprotocollo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nprotocollo.Location = New System.Drawing.Point(793, 299)
        Me.Nprotocollo.Name = "Nprotocollo"
        Me.Nprotocollo.PreventEnterBeep = True
        Me.Nprotocollo.Size = New System.Drawing.Size(96, 21)
        Me.Nprotocollo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Nprotocollo.TabIndex = 20
        Me.Nprotocollo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nprotocollo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nprotocollo.ValoreMaxValidazione = 0.0R
        Me.Nprotocollo.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Nprotocollo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(739, 301)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 101
        Me.LogicalLabel9.Text = "prot. n."
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(556, 301)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 100
        Me.LogicalLabel10.Text = "in data"
        '
        'documentazioneTecnica
        '
        Me.documentazioneTecnica.BackColor = System.Drawing.Color.White
        Me.documentazioneTecnica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.documentazioneTecnica.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.documentazioneTecnica.ForeColor = System.Drawing.Color.Black
        Me.documentazioneTecnica.Location = New System.Drawing.Point(15, 398)
        Me.documentazioneTecnica.Name = "documentazioneTecnica"
        Me.documentazioneTecnica.Size = New System.Drawing.Size(874, 45)
        Me.documentazioneTecnica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.documentazioneTecnica.TabIndex = 24
        Me.documentazioneTecnica.Text = resources.GetString("documentazioneTecnica.Text")
        '
        'relazionetecnica
        '
        Me.relazionetecnica.BackColor = System.Drawing.Color.White
        Me.relazionetecnica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.relazionetecnica.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.relazionetecnica.ForeColor = System.Drawing.Color.Black
        Me.relazionetecnica.Location = New System.Drawing.Point(15, 351)
        Me.relazionetecnica.Name = "relazionetecnica"
        Me.relazionetecnica.Size = New System.Drawing.Size(874, 41)
        Me.relazionetecnica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.relazionetecnica.TabIndex = 23
        Me.relazionetecnica.Text = "relazione tecnica e gli elaborati grafici di progetto, di cui all’Allegato I letter" & _
    "a B del Decreto del Ministro dell’Interno 7.8.2012 (per attività di cat. A )"
        '
        'Progetti_approvati
        '
        Me.Progetti_approvati.BackColor = System.Drawing.Color.White
        Me.Progetti_approvati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progetti_approvati.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Progetti_approvati.ForeColor = System.Drawing.Color.Black
        Me.Progetti_approvati.Location = New System.Drawing.Point(15, 299)
        Me.Progetti_approvati.Name = "Progetti_approvati"
        Me.Progetti_approvati.Size = New System.Drawing.Size(524, 23)
        Me.Progetti_approvati.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Progetti_approvati.TabIndex = 18
        Me.Progetti_approvati.Text = "progetti approvati dal Comando VV.F.  (solo per attività di cat B e C) "
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 449)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(597, 19)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 104
        Me.LogicalLabel11.Text = "- le normative tecniche di prevenzione incendi, valutate ai fini della presente a" & _
    "sseverazione;"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 499)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(519, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 105
        Me.LogicalLabel12.Text = "- le certificazioni e le dichiarazioni, così come sintetizzate nella distinta alle" & _
    "gata;"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(15, 474)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(568, 19)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 106
        Me.LogicalLabel13.Text = "- l’esito dei sopralluoghi e delle verifiche effettuate, ai fini della presente as" & _
    "severazione;"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(15, 535)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(874, 49)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel14.TabIndex = 107
        Me.LogicalLabel14.Text = "ASSEVERA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LA CONFORMITÀ DELLA/E ATTIVITA’ SOPRAINDICATA/E AI REQUISI" & _
    "TI DI PREVENZIONE INCENDI E DI SICUREZZA ANTINCENDIO"
        Me.LogicalLabel14.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel14.WordWrap = True
        '
        'Doc_prog1
        '
        Me.Doc_prog1.BackColor = System.Drawing.Color.White
        Me.Doc_prog1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Doc_prog1.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Doc_prog1.ForeColor = System.Drawing.Color.Black
        Me.Doc_prog1.Location = New System.Drawing.Point(15, 883)
        Me.Doc_prog1.Name = "Doc_prog1"
        Me.Doc_prog1.Size = New System.Drawing.Size(194, 23)
        Me.Doc_prog1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Doc_prog1.TabIndex = 26
        Me.Doc_prog1.Text = "Relazione tecnica (n. atti: "
        '
        'Doc_prog2
        '
        Me.Doc_prog2.BackColor = System.Drawing.Color.White
        Me.Doc_prog2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Doc_prog2.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Doc_prog2.ForeColor = System.Drawing.Color.Black
        Me.Doc_prog2.Location = New System.Drawing.Point(15, 943)
        Me.Doc_prog2.Name = "Doc_prog2"
        Me.Doc_prog2.Size = New System.Drawing.Size(524, 23)
        Me.Doc_prog2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Doc_prog2.TabIndex = 29
        Me.Doc_prog2.Text = "Dichiarazione di non aggravio del rischio incendio"
        '
        'Certif_stru
        '
        Me.Certif_stru.BackColor = System.Drawing.Color.White
        Me.Certif_stru.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Certif_stru.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Certif_stru.ForeColor = System.Drawing.Color.Black
        Me.Certif_stru.Location = New System.Drawing.Point(15, 1029)
        Me.Certif_stru.Name = "Certif_stru"
        Me.Certif_stru.Size = New System.Drawing.Size(34, 23)
        Me.Certif_stru.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Certif_stru.TabIndex = 30
        Me.Certif_stru.Text = "n°"
        '
        'p4_I
        '
        Me.p4_I.BackColor = System.Drawing.Color.White
        Me.p4_I.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_I.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_I.ForeColor = System.Drawing.Color.Black
        Me.p4_I.Location = New System.Drawing.Point(15, 1262)
        Me.p4_I.Name = "p4_I"
        Me.p4_I.Size = New System.Drawing.Size(49, 23)
        Me.p4_I.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_I.TabIndex = 34
        Me.p4_I.Text = "4.I)"
        '
        'p4_VIII
        '
        Me.p4_VIII.BackColor = System.Drawing.Color.White
        Me.p4_VIII.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_VIII.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_VIII.ForeColor = System.Drawing.Color.Black
        Me.p4_VIII.Location = New System.Drawing.Point(15, 1552)
        Me.p4_VIII.Name = "p4_VIII"
        Me.p4_VIII.Size = New System.Drawing.Size(49, 23)
        Me.p4_VIII.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_VIII.TabIndex = 62
        Me.p4_VIII.Text = "4.VIII)"
        '
        'p4_VII
        '
        Me.p4_VII.BackColor = System.Drawing.Color.White
        Me.p4_VII.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_VII.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_VII.ForeColor = System.Drawing.Color.Black
        Me.p4_VII.Location = New System.Drawing.Point(15, 1527)
        Me.p4_VII.Name = "p4_VII"
        Me.p4_VII.Size = New System.Drawing.Size(49, 23)
        Me.p4_VII.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_VII.TabIndex = 58
        Me.p4_VII.Text = "4.VII)"
        '
        'p4_VI
        '
        Me.p4_VI.BackColor = System.Drawing.Color.White
        Me.p4_VI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_VI.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_VI.ForeColor = System.Drawing.Color.Black
        Me.p4_VI.Location = New System.Drawing.Point(15, 1500)
        Me.p4_VI.Name = "p4_VI"
        Me.p4_VI.Size = New System.Drawing.Size(49, 23)
        Me.p4_VI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_VI.TabIndex = 54
        Me.p4_VI.Text = "4.VI)"
        '
        'p4_V
        '
        Me.p4_V.BackColor = System.Drawing.Color.White
        Me.p4_V.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_V.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_V.ForeColor = System.Drawing.Color.Black
        Me.p4_V.Location = New System.Drawing.Point(15, 1442)
        Me.p4_V.Name = "p4_V"
        Me.p4_V.Size = New System.Drawing.Size(49, 23)
        Me.p4_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_V.TabIndex = 50
        Me.p4_V.Text = "4.V)"
        '
        'p4_IV
        '
        Me.p4_IV.BackColor = System.Drawing.Color.White
        Me.p4_IV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_IV.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_IV.ForeColor = System.Drawing.Color.Black
        Me.p4_IV.Location = New System.Drawing.Point(15, 1381)
        Me.p4_IV.Name = "p4_IV"
        Me.p4_IV.Size = New System.Drawing.Size(49, 23)
        Me.p4_IV.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_IV.TabIndex = 46
        Me.p4_IV.Text = "4.IV)"
        '
        'p4_III
        '
        Me.p4_III.BackColor = System.Drawing.Color.White
        Me.p4_III.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_III.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_III.ForeColor = System.Drawing.Color.Black
        Me.p4_III.Location = New System.Drawing.Point(15, 1316)
        Me.p4_III.Name = "p4_III"
        Me.p4_III.Size = New System.Drawing.Size(53, 23)
        Me.p4_III.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_III.TabIndex = 42
        Me.p4_III.Text = "4.III)"
        '
        'p4_II
        '
        Me.p4_II.BackColor = System.Drawing.Color.White
        Me.p4_II.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p4_II.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p4_II.ForeColor = System.Drawing.Color.Black
        Me.p4_II.Location = New System.Drawing.Point(15, 1289)
        Me.p4_II.Name = "p4_II"
        Me.p4_II.Size = New System.Drawing.Size(49, 23)
        Me.p4_II.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p4_II.TabIndex = 38
        Me.p4_II.Text = "4.II)"
        '
        'p5_1
        '
        Me.p5_1.BackColor = System.Drawing.Color.White
        Me.p5_1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p5_1.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p5_1.ForeColor = System.Drawing.Color.Black
        Me.p5_1.Location = New System.Drawing.Point(15, 1618)
        Me.p5_1.Name = "p5_1"
        Me.p5_1.Size = New System.Drawing.Size(34, 23)
        Me.p5_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p5_1.TabIndex = 66
        Me.p5_1.Text = "n°"
        '
        'p5_2
        '
        Me.p5_2.BackColor = System.Drawing.Color.White
        Me.p5_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.p5_2.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.p5_2.ForeColor = System.Drawing.Color.Black
        Me.p5_2.Location = New System.Drawing.Point(15, 1651)
        Me.p5_2.Name = "p5_2"
        Me.p5_2.Size = New System.Drawing.Size(34, 23)
        Me.p5_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.p5_2.TabIndex = 69
        Me.p5_2.Text = "n°"
        '
        'N_atti
        '
        Me.N_atti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_atti.Border.Class = "TextBoxBorder"
        Me.N_atti.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_atti.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_atti.Location = New System.Drawing.Point(215, 883)
        Me.N_atti.Name = "N_atti"
        Me.N_atti.PreventEnterBeep = True
        Me.N_atti.Size = New System.Drawing.Size(96, 21)
        Me.N_atti.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_atti.TabIndex = 27
        Me.N_atti.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_atti.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_atti.ValoreMaxValidazione = 0.0R
        Me.N_atti.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_atti.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'N_elaborati
        '
        Me.N_elaborati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_elaborati.Border.Class = "TextBoxBorder"
        Me.N_elaborati.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_elaborati.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_elaborati.Location = New System.Drawing.Point(564, 883)
        Me.N_elaborati.Name = "N_elaborati"
        Me.N_elaborati.PreventEnterBeep = True
        Me.N_elaborati.Size = New System.Drawing.Size(96, 21)
        Me.N_elaborati.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_elaborati.TabIndex = 28
        Me.N_elaborati.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_elaborati.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_elaborati.ValoreMaxValidazione = 0.0R
        Me.N_elaborati.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_elaborati.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ntotale_modelli
        '
        Me.Ntotale_modelli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Ntotale_modelli.Border.Class = "TextBoxBorder"
        Me.Ntotale_modelli.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ntotale_modelli.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ntotale_modelli.Location = New System.Drawing.Point(55, 1029)
        Me.Ntotale_modelli.Name = "Ntotale_modelli"
        Me.Ntotale_modelli.PreventEnterBeep = True
        Me.Ntotale_modelli.Size = New System.Drawing.Size(96, 21)
        Me.Ntotale_modelli.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Ntotale_modelli.TabIndex = 31
        Me.Ntotale_modelli.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Ntotale_modelli.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Ntotale_modelli.ValoreMaxValidazione = 0.0R
        Me.Ntotale_modelli.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Ntotale_modelli.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'N_DC1
        '
        Me.N_DC1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC1.Border.Class = "TextBoxBorder"
        Me.N_DC1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC1.Location = New System.Drawing.Point(94, 1262)
        Me.N_DC1.Name = "N_DC1"
        Me.N_DC1.PreventEnterBeep = True
        Me.N_DC1.Size = New System.Drawing.Size(40, 21)
        Me.N_DC1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC1.TabIndex = 35
        Me.N_DC1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC1.ValoreMaxValidazione = 0.0R
        Me.N_DC1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC1.WatermarkText = "(DC)"
        '
        'N_DI1
        '
        Me.N_DI1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI1.Border.Class = "TextBoxBorder"
        Me.N_DI1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI1.Location = New System.Drawing.Point(140, 1262)
        Me.N_DI1.Name = "N_DI1"
        Me.N_DI1.PreventEnterBeep = True
        Me.N_DI1.Size = New System.Drawing.Size(40, 21)
        Me.N_DI1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI1.TabIndex = 36
        Me.N_DI1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI1.ValoreMaxValidazione = 0.0R
        Me.N_DI1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI1.WatermarkText = "(DI)"
        '
        'N_CI1
        '
        Me.N_CI1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI1.Border.Class = "TextBoxBorder"
        Me.N_CI1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI1.Location = New System.Drawing.Point(186, 1262)
        Me.N_CI1.Name = "N_CI1"
        Me.N_CI1.PreventEnterBeep = True
        Me.N_CI1.Size = New System.Drawing.Size(40, 21)
        Me.N_CI1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI1.TabIndex = 37
        Me.N_CI1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI1.ValoreMaxValidazione = 0.0R
        Me.N_CI1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI1.WatermarkText = "(CI)"
        '
        'N_CI2
        '
        Me.N_CI2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI2.Border.Class = "TextBoxBorder"
        Me.N_CI2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI2.Location = New System.Drawing.Point(186, 1289)
        Me.N_CI2.Name = "N_CI2"
        Me.N_CI2.PreventEnterBeep = True
        Me.N_CI2.Size = New System.Drawing.Size(40, 21)
        Me.N_CI2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI2.TabIndex = 41
        Me.N_CI2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI2.ValoreMaxValidazione = 0.0R
        Me.N_CI2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI2.WatermarkText = "(CI)"
        '
        'N_DI2
        '
        Me.N_DI2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI2.Border.Class = "TextBoxBorder"
        Me.N_DI2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI2.Location = New System.Drawing.Point(140, 1289)
        Me.N_DI2.Name = "N_DI2"
        Me.N_DI2.PreventEnterBeep = True
        Me.N_DI2.Size = New System.Drawing.Size(40, 21)
        Me.N_DI2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI2.TabIndex = 40
        Me.N_DI2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI2.ValoreMaxValidazione = 0.0R
        Me.N_DI2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI2.WatermarkText = "(DI)"
        '
        'N_DC2
        '
        Me.N_DC2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC2.Border.Class = "TextBoxBorder"
        Me.N_DC2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC2.Location = New System.Drawing.Point(94, 1289)
        Me.N_DC2.Name = "N_DC2"
        Me.N_DC2.PreventEnterBeep = True
        Me.N_DC2.Size = New System.Drawing.Size(40, 21)
        Me.N_DC2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC2.TabIndex = 39
        Me.N_DC2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC2.ValoreMaxValidazione = 0.0R
        Me.N_DC2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC2.WatermarkText = "(DC)"
        '
        'N_CI3
        '
        Me.N_CI3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI3.Border.Class = "TextBoxBorder"
        Me.N_CI3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI3.Location = New System.Drawing.Point(186, 1316)
        Me.N_CI3.Name = "N_CI3"
        Me.N_CI3.PreventEnterBeep = True
        Me.N_CI3.Size = New System.Drawing.Size(40, 21)
        Me.N_CI3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI3.TabIndex = 45
        Me.N_CI3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI3.ValoreMaxValidazione = 0.0R
        Me.N_CI3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI3.WatermarkText = "(CI)"
        '
        'N_DI3
        '
        Me.N_DI3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI3.Border.Class = "TextBoxBorder"
        Me.N_DI3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI3.Location = New System.Drawing.Point(140, 1316)
        Me.N_DI3.Name = "N_DI3"
        Me.N_DI3.PreventEnterBeep = True
        Me.N_DI3.Size = New System.Drawing.Size(40, 21)
        Me.N_DI3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI3.TabIndex = 44
        Me.N_DI3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI3.ValoreMaxValidazione = 0.0R
        Me.N_DI3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI3.WatermarkText = "(DI)"
        '
        'N_DC3
        '
        Me.N_DC3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC3.Border.Class = "TextBoxBorder"
        Me.N_DC3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC3.Location = New System.Drawing.Point(94, 1316)
        Me.N_DC3.Name = "N_DC3"
        Me.N_DC3.PreventEnterBeep = True
        Me.N_DC3.Size = New System.Drawing.Size(40, 21)
        Me.N_DC3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC3.TabIndex = 43
        Me.N_DC3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC3.ValoreMaxValidazione = 0.0R
        Me.N_DC3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC3.WatermarkText = "(DC)"
        '
        'N_CI4
        '
        Me.N_CI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI4.Border.Class = "TextBoxBorder"
        Me.N_CI4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI4.Location = New System.Drawing.Point(186, 1383)
        Me.N_CI4.Name = "N_CI4"
        Me.N_CI4.PreventEnterBeep = True
        Me.N_CI4.Size = New System.Drawing.Size(40, 21)
        Me.N_CI4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI4.TabIndex = 49
        Me.N_CI4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI4.ValoreMaxValidazione = 0.0R
        Me.N_CI4.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI4.WatermarkText = "(CI)"
        '
        'N_DI4
        '
        Me.N_DI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI4.Border.Class = "TextBoxBorder"
        Me.N_DI4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI4.Location = New System.Drawing.Point(140, 1383)
        Me.N_DI4.Name = "N_DI4"
        Me.N_DI4.PreventEnterBeep = True
        Me.N_DI4.Size = New System.Drawing.Size(40, 21)
        Me.N_DI4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI4.TabIndex = 48
        Me.N_DI4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI4.ValoreMaxValidazione = 0.0R
        Me.N_DI4.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI4.WatermarkText = "(DI)"
        '
        'N_DC4
        '
        Me.N_DC4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC4.Border.Class = "TextBoxBorder"
        Me.N_DC4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC4.Location = New System.Drawing.Point(94, 1383)
        Me.N_DC4.Name = "N_DC4"
        Me.N_DC4.PreventEnterBeep = True
        Me.N_DC4.Size = New System.Drawing.Size(40, 21)
        Me.N_DC4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC4.TabIndex = 47
        Me.N_DC4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC4.ValoreMaxValidazione = 0.0R
        Me.N_DC4.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC4.WatermarkText = "(DC)"
        '
        'N_CI5
        '
        Me.N_CI5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI5.Border.Class = "TextBoxBorder"
        Me.N_CI5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI5.Location = New System.Drawing.Point(186, 1442)
        Me.N_CI5.Name = "N_CI5"
        Me.N_CI5.PreventEnterBeep = True
        Me.N_CI5.Size = New System.Drawing.Size(40, 21)
        Me.N_CI5.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI5.TabIndex = 53
        Me.N_CI5.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI5.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI5.ValoreMaxValidazione = 0.0R
        Me.N_CI5.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI5.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI5.WatermarkText = "(CI)"
        '
        'N_DI5
        '
        Me.N_DI5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI5.Border.Class = "TextBoxBorder"
        Me.N_DI5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI5.Location = New System.Drawing.Point(140, 1442)
        Me.N_DI5.Name = "N_DI5"
        Me.N_DI5.PreventEnterBeep = True
        Me.N_DI5.Size = New System.Drawing.Size(40, 21)
        Me.N_DI5.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI5.TabIndex = 52
        Me.N_DI5.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI5.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI5.ValoreMaxValidazione = 0.0R
        Me.N_DI5.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI5.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI5.WatermarkText = "(DI)"
        '
        'N_DC5
        '
        Me.N_DC5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC5.Border.Class = "TextBoxBorder"
        Me.N_DC5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC5.Location = New System.Drawing.Point(94, 1442)
        Me.N_DC5.Name = "N_DC5"
        Me.N_DC5.PreventEnterBeep = True
        Me.N_DC5.Size = New System.Drawing.Size(40, 21)
        Me.N_DC5.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC5.TabIndex = 51
        Me.N_DC5.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC5.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC5.ValoreMaxValidazione = 0.0R
        Me.N_DC5.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC5.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC5.WatermarkText = "(DC)"
        '
        'N_CI6
        '
        Me.N_CI6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI6.Border.Class = "TextBoxBorder"
        Me.N_CI6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI6.Location = New System.Drawing.Point(186, 1500)
        Me.N_CI6.Name = "N_CI6"
        Me.N_CI6.PreventEnterBeep = True
        Me.N_CI6.Size = New System.Drawing.Size(40, 21)
        Me.N_CI6.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI6.TabIndex = 57
        Me.N_CI6.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI6.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI6.ValoreMaxValidazione = 0.0R
        Me.N_CI6.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI6.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI6.WatermarkText = "(CI)"
        '
        'N_DI6
        '
        Me.N_DI6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI6.Border.Class = "TextBoxBorder"
        Me.N_DI6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI6.Location = New System.Drawing.Point(140, 1500)
        Me.N_DI6.Name = "N_DI6"
        Me.N_DI6.PreventEnterBeep = True
        Me.N_DI6.Size = New System.Drawing.Size(40, 21)
        Me.N_DI6.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI6.TabIndex = 56
        Me.N_DI6.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI6.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI6.ValoreMaxValidazione = 0.0R
        Me.N_DI6.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI6.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI6.WatermarkText = "(DI)"
        '
        'N_DC6
        '
        Me.N_DC6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC6.Border.Class = "TextBoxBorder"
        Me.N_DC6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC6.Location = New System.Drawing.Point(94, 1500)
        Me.N_DC6.Name = "N_DC6"
        Me.N_DC6.PreventEnterBeep = True
        Me.N_DC6.Size = New System.Drawing.Size(40, 21)
        Me.N_DC6.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC6.TabIndex = 55
        Me.N_DC6.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC6.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC6.ValoreMaxValidazione = 0.0R
        Me.N_DC6.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC6.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC6.WatermarkText = "(DC)"
        '
        'N_CI7
        '
        Me.N_CI7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI7.Border.Class = "TextBoxBorder"
        Me.N_CI7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI7.Location = New System.Drawing.Point(186, 1527)
        Me.N_CI7.Name = "N_CI7"
        Me.N_CI7.PreventEnterBeep = True
        Me.N_CI7.Size = New System.Drawing.Size(40, 21)
        Me.N_CI7.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI7.TabIndex = 61
        Me.N_CI7.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI7.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI7.ValoreMaxValidazione = 0.0R
        Me.N_CI7.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI7.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI7.WatermarkText = "(CI)"
        '
        'N_DI7
        '
        Me.N_DI7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI7.Border.Class = "TextBoxBorder"
        Me.N_DI7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI7.Location = New System.Drawing.Point(140, 1527)
        Me.N_DI7.Name = "N_DI7"
        Me.N_DI7.PreventEnterBeep = True
        Me.N_DI7.Size = New System.Drawing.Size(40, 21)
        Me.N_DI7.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI7.TabIndex = 60
        Me.N_DI7.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI7.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI7.ValoreMaxValidazione = 0.0R
        Me.N_DI7.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI7.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI7.WatermarkText = "(DI)"
        '
        'N_DC7
        '
        Me.N_DC7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC7.Border.Class = "TextBoxBorder"
        Me.N_DC7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC7.Location = New System.Drawing.Point(94, 1527)
        Me.N_DC7.Name = "N_DC7"
        Me.N_DC7.PreventEnterBeep = True
        Me.N_DC7.Size = New System.Drawing.Size(40, 21)
        Me.N_DC7.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC7.TabIndex = 59
        Me.N_DC7.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC7.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC7.ValoreMaxValidazione = 0.0R
        Me.N_DC7.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC7.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC7.WatermarkText = "(DC)"
        '
        'N_CI8
        '
        Me.N_CI8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_CI8.Border.Class = "TextBoxBorder"
        Me.N_CI8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_CI8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI8.Location = New System.Drawing.Point(186, 1554)
        Me.N_CI8.Name = "N_CI8"
        Me.N_CI8.PreventEnterBeep = True
        Me.N_CI8.Size = New System.Drawing.Size(40, 21)
        Me.N_CI8.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_CI8.TabIndex = 65
        Me.N_CI8.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_CI8.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_CI8.ValoreMaxValidazione = 0.0R
        Me.N_CI8.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_CI8.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_CI8.WatermarkText = "(CI)"
        '
        'N_DI8
        '
        Me.N_DI8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DI8.Border.Class = "TextBoxBorder"
        Me.N_DI8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DI8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI8.Location = New System.Drawing.Point(140, 1554)
        Me.N_DI8.Name = "N_DI8"
        Me.N_DI8.PreventEnterBeep = True
        Me.N_DI8.Size = New System.Drawing.Size(40, 21)
        Me.N_DI8.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DI8.TabIndex = 64
        Me.N_DI8.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DI8.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DI8.ValoreMaxValidazione = 0.0R
        Me.N_DI8.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DI8.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DI8.WatermarkText = "(DI)"
        '
        'N_DC8
        '
        Me.N_DC8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_DC8.Border.Class = "TextBoxBorder"
        Me.N_DC8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_DC8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC8.Location = New System.Drawing.Point(94, 1554)
        Me.N_DC8.Name = "N_DC8"
        Me.N_DC8.PreventEnterBeep = True
        Me.N_DC8.Size = New System.Drawing.Size(40, 21)
        Me.N_DC8.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_DC8.TabIndex = 63
        Me.N_DC8.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_DC8.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_DC8.ValoreMaxValidazione = 0.0R
        Me.N_DC8.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_DC8.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_DC8.WatermarkText = "(DC)"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(15, 700)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(874, 17)
        Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel15.TabIndex = 151
        Me.LogicalLabel15.Text = "DISTINTA DELLA DOCUMENTAZIONE TECNICA ALLEGATA"
        Me.LogicalLabel15.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel15.WordWrap = True
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel16.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel16.Location = New System.Drawing.Point(15, 617)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(874, 67)
        Me.LogicalLabel16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel16.TabIndex = 152
        Me.LogicalLabel16.Text = resources.GetString("LogicalLabel16.Text")
        Me.LogicalLabel16.WordWrap = True
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        Me.LogicalLabel17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel17.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel17.Location = New System.Drawing.Point(15, 858)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(271, 19)
        Me.LogicalLabel17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel17.TabIndex = 153
        Me.LogicalLabel17.Text = "1. DOCUMENTAZIONE PROGETTUALE"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel18.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel18.Location = New System.Drawing.Point(15, 747)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(874, 105)
        Me.LogicalLabel18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel18.TabIndex = 154
        Me.LogicalLabel18.Text = resources.GetString("LogicalLabel18.Text")
        Me.LogicalLabel18.WordWrap = True
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel19.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel19.Location = New System.Drawing.Point(15, 717)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(874, 16)
        Me.LogicalLabel19.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel19.TabIndex = 155
        Me.LogicalLabel19.Text = "(In caso di modifiche le documentazioni da produrre vanno riferite alle parti ogge" & _
    "tto della modifica stessa)"
        Me.LogicalLabel19.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel19.WordWrap = True
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel20.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel20.Location = New System.Drawing.Point(317, 883)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(241, 21)
        Me.LogicalLabel20.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel20.TabIndex = 156
        Me.LogicalLabel20.Text = ") ed elaborati grafici (n. elaborati:"
        Me.LogicalLabel20.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel20.WordWrap = True
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel21.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel21.Location = New System.Drawing.Point(32, 909)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(857, 25)
        Me.LogicalLabel21.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel21.TabIndex = 157
        Me.LogicalLabel21.Text = resources.GetString("LogicalLabel21.Text")
        Me.LogicalLabel21.WordWrap = True
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel22.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel22.Location = New System.Drawing.Point(32, 967)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(857, 14)
        Me.LogicalLabel22.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel22.TabIndex = 158
        Me.LogicalLabel22.Text = "Allegare in caso di modifiche di cui art.4, comma 6, del DPR 01/08/2011 n.151, ch" & _
    "e non comportino aggravio delle preesistenti condizioni di sicurezza."
        Me.LogicalLabel22.WordWrap = True
        '
        'LogicalLabel23
        '
        Me.LogicalLabel23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel23.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel23.Location = New System.Drawing.Point(15, 992)
        Me.LogicalLabel23.Name = "LogicalLabel23"
        Me.LogicalLabel23.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel23.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel23.TabIndex = 159
        Me.LogicalLabel23.Text = "2. CERTIFICAZIONI DI ELEMENTI STRUTTURALI PORTANTI E/O SEPARANTI CLASSIFICATI AI " & _
    "FINI DELLA RESISTENZA AL FUOCO, CON ESCLUSIONE DELLE PORTE E DEGLI ALTRI ELEMENTI" & _
    " DI CHIUSURA"
        Me.LogicalLabel23.WordWrap = True
        '
        'LogicalLabel24
        '
        Me.LogicalLabel24.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel24.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel24.Location = New System.Drawing.Point(157, 1029)
        Me.LogicalLabel24.Name = "LogicalLabel24"
        Me.LogicalLabel24.Size = New System.Drawing.Size(354, 21)
        Me.LogicalLabel24.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel24.TabIndex = 160
        Me.LogicalLabel24.Text = "(n° totale dei modelli allegati – ogni modello può riferirsi a più elementi)"
        Me.LogicalLabel24.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel24.WordWrap = True
        '
        'LogicalLabel25
        '
        Me.LogicalLabel25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel25.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel25.Location = New System.Drawing.Point(157, 1095)
        Me.LogicalLabel25.Name = "LogicalLabel25"
        Me.LogicalLabel25.Size = New System.Drawing.Size(354, 21)
        Me.LogicalLabel25.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel25.TabIndex = 164
        Me.LogicalLabel25.Text = "(n° totale dei modelli allegati – ogni modello può riferirsi a più prodotti)"
        Me.LogicalLabel25.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel25.WordWrap = True
        '
        'LogicalLabel26
        '
        Me.LogicalLabel26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel26.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel26.Location = New System.Drawing.Point(15, 1058)
        Me.LogicalLabel26.Name = "LogicalLabel26"
        Me.LogicalLabel26.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel26.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel26.TabIndex = 163
        Me.LogicalLabel26.Text = "3. DICHIARAZIONI INERENTI I PRODOTTI CLASSIFICATI AI FINI DELLA REAZIONE E DELLA " & _
    "RESISTENZA AL FUOCO ED I DISPOSITIVI DI APERTURA DELLE PORTE"
        Me.LogicalLabel26.WordWrap = True
        '
        'Ntotale_modelli_REI
        '
        Me.Ntotale_modelli_REI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Ntotale_modelli_REI.Border.Class = "TextBoxBorder"
        Me.Ntotale_modelli_REI.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ntotale_modelli_REI.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ntotale_modelli_REI.Location = New System.Drawing.Point(55, 1095)
        Me.Ntotale_modelli_REI.Name = "Ntotale_modelli_REI"
        Me.Ntotale_modelli_REI.PreventEnterBeep = True
        Me.Ntotale_modelli_REI.Size = New System.Drawing.Size(96, 21)
        Me.Ntotale_modelli_REI.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Ntotale_modelli_REI.TabIndex = 33
        Me.Ntotale_modelli_REI.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Ntotale_modelli_REI.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Ntotale_modelli_REI.ValoreMaxValidazione = 0.0R
        Me.Ntotale_modelli_REI.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Ntotale_modelli_REI.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Dic_REI
        '
        Me.Dic_REI.BackColor = System.Drawing.Color.White
        Me.Dic_REI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Dic_REI.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Dic_REI.ForeColor = System.Drawing.Color.Black
        Me.Dic_REI.Location = New System.Drawing.Point(15, 1095)
        Me.Dic_REI.Name = "Dic_REI"
        Me.Dic_REI.Size = New System.Drawing.Size(34, 23)
        Me.Dic_REI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Dic_REI.TabIndex = 32
        Me.Dic_REI.Text = "n°"
        '
        'LogicalLabel27
        '
        Me.LogicalLabel27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel27.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel27.Location = New System.Drawing.Point(15, 1124)
        Me.LogicalLabel27.Name = "LogicalLabel27"
        Me.LogicalLabel27.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel27.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel27.TabIndex = 165
        Me.LogicalLabel27.Text = "4. DICHIARAZIONI/CERTIFICAZIONI RELATIVE AGLI IMPIANTI RILEVANTI AI FINI DELLA SI" & _
    "CUREZZA ANTINCENDIO COSI’ DISTINTE:"
        Me.LogicalLabel27.WordWrap = True
        '
        'LogicalLabel28
        '
        Me.LogicalLabel28.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel28.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel28.Location = New System.Drawing.Point(32, 1161)
        Me.LogicalLabel28.Name = "LogicalLabel28"
        Me.LogicalLabel28.Size = New System.Drawing.Size(825, 21)
        Me.LogicalLabel28.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel28.TabIndex = 166
        Me.LogicalLabel28.Text = "- DICHIARAZIONI DI CONFORMITÀ/RISPONDENZA redatte sul modello di cui al DM 37/08 e" & _
    " s.m.i. (DC);"
        Me.LogicalLabel28.WordWrap = True
        '
        'LogicalLabel29
        '
        Me.LogicalLabel29.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel29.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel29.Location = New System.Drawing.Point(32, 1182)
        Me.LogicalLabel29.Name = "LogicalLabel29"
        Me.LogicalLabel29.Size = New System.Drawing.Size(825, 21)
        Me.LogicalLabel29.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel29.TabIndex = 167
        Me.LogicalLabel29.Text = "- DICHIARAZIONI DI CORRETTA INSTALLAZIONE E FUNZIONAMENTO redatte sul modello mod." & _
    " DICH. IMP. (DI);"
        Me.LogicalLabel29.WordWrap = True
        '
        'LogicalLabel30
        '
        Me.LogicalLabel30.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel30.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel30.Location = New System.Drawing.Point(32, 1202)
        Me.LogicalLabel30.Name = "LogicalLabel30"
        Me.LogicalLabel30.Size = New System.Drawing.Size(825, 21)
        Me.LogicalLabel30.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel30.TabIndex = 168
        Me.LogicalLabel30.Text = "- CERTIFICAZIONI DI RISPONDENZA E FUNZIONALITÀ redatte sul modello mod. CERT. IMP" & _
    " ( CI)."
        Me.LogicalLabel30.WordWrap = True
        '
        'LogicalLabel31
        '
        Me.LogicalLabel31.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel31.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel31.Location = New System.Drawing.Point(15, 1229)
        Me.LogicalLabel31.Name = "LogicalLabel31"
        Me.LogicalLabel31.Size = New System.Drawing.Size(861, 27)
        Me.LogicalLabel31.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel31.TabIndex = 169
        Me.LogicalLabel31.Text = resources.GetString("LogicalLabel31.Text")
        Me.LogicalLabel31.WordWrap = True
        '
        'LogicalLabel32
        '
        Me.LogicalLabel32.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel32.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel32.Location = New System.Drawing.Point(232, 1262)
        Me.LogicalLabel32.Name = "LogicalLabel32"
        Me.LogicalLabel32.Size = New System.Drawing.Size(654, 21)
        Me.LogicalLabel32.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel32.TabIndex = 170
        Me.LogicalLabel32.Text = "produzione, trasformazione, trasporto, distribuzione e di utilizzazione dell’ENER" & _
    "GIA ELETTRICA;"
        Me.LogicalLabel32.WordWrap = True
        '
        'LogicalLabel33
        '
        Me.LogicalLabel33.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel33.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel33.Location = New System.Drawing.Point(232, 1289)
        Me.LogicalLabel33.Name = "LogicalLabel33"
        Me.LogicalLabel33.Size = New System.Drawing.Size(654, 21)
        Me.LogicalLabel33.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel33.TabIndex = 171
        Me.LogicalLabel33.Text = "protezione contro le SCARICHE ATMOSFERICHE;"
        Me.LogicalLabel33.WordWrap = True
        '
        'LogicalLabel34
        '
        Me.LogicalLabel34.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel34.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel34.Location = New System.Drawing.Point(232, 1316)
        Me.LogicalLabel34.Name = "LogicalLabel34"
        Me.LogicalLabel34.Size = New System.Drawing.Size(654, 61)
        Me.LogicalLabel34.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel34.TabIndex = 172
        Me.LogicalLabel34.Text = resources.GetString("LogicalLabel34.Text")
        Me.LogicalLabel34.WordWrap = True
        '
        'LogicalLabel35
        '
        Me.LogicalLabel35.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel35.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel35.Location = New System.Drawing.Point(232, 1383)
        Me.LogicalLabel35.Name = "LogicalLabel35"
        Me.LogicalLabel35.Size = New System.Drawing.Size(654, 55)
        Me.LogicalLabel35.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel35.TabIndex = 173
        Me.LogicalLabel35.Text = resources.GetString("LogicalLabel35.Text")
        Me.LogicalLabel35.WordWrap = True
        '
        'LogicalLabel36
        '
        Me.LogicalLabel36.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel36.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel36.Location = New System.Drawing.Point(232, 1444)
        Me.LogicalLabel36.Name = "LogicalLabel36"
        Me.LogicalLabel36.Size = New System.Drawing.Size(654, 52)
        Me.LogicalLabel36.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel36.TabIndex = 174
        Me.LogicalLabel36.Text = "RISCALDAMENTO, CLIMATIZZAZIONE, CONDIZIONAMENTO E REFRIGERAZIONE, comprese le ope" & _
    "re di evacuazione dei prodotti della combustione, e di VENTILAZIONE ED AERAZIONE" & _
    " DEI LOCALI;"
        Me.LogicalLabel36.WordWrap = True
        '
        'LogicalLabel37
        '
        Me.LogicalLabel37.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel37.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel37.Location = New System.Drawing.Point(232, 1502)
        Me.LogicalLabel37.Name = "LogicalLabel37"
        Me.LogicalLabel37.Size = New System.Drawing.Size(654, 21)
        Me.LogicalLabel37.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel37.TabIndex = 175
        Me.LogicalLabel37.Text = "ESTINZIONE O CONTROLLO incendi/esplosioni di tipo automatico e manuale;"
        Me.LogicalLabel37.WordWrap = True
        '
        'LogicalLabel38
        '
        Me.LogicalLabel38.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel38.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel38.Location = New System.Drawing.Point(232, 1529)
        Me.LogicalLabel38.Name = "LogicalLabel38"
        Me.LogicalLabel38.Size = New System.Drawing.Size(654, 21)
        Me.LogicalLabel38.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel38.TabIndex = 176
        Me.LogicalLabel38.Text = "CONTROLLO DEL FUMO E CALORE;"
        Me.LogicalLabel38.WordWrap = True
        '
        'LogicalLabel39
        '
        Me.LogicalLabel39.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel39.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel39.Location = New System.Drawing.Point(232, 1556)
        Me.LogicalLabel39.Name = "LogicalLabel39"
        Me.LogicalLabel39.Size = New System.Drawing.Size(654, 21)
        Me.LogicalLabel39.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel39.TabIndex = 177
        Me.LogicalLabel39.Text = "RIVELAZIONE di fumo,calore, gas e incendio e SEGNALAZIONE ALLARME;"
        Me.LogicalLabel39.WordWrap = True
        '
        'LogicalLabel40
        '
        Me.LogicalLabel40.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel40.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel40.Location = New System.Drawing.Point(74, 1264)
        Me.LogicalLabel40.Name = "LogicalLabel40"
        Me.LogicalLabel40.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel40.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel40.TabIndex = 178
        Me.LogicalLabel40.Text = "n°"
        Me.LogicalLabel40.WordWrap = True
        '
        'LogicalLabel41
        '
        Me.LogicalLabel41.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel41.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel41.Location = New System.Drawing.Point(74, 1289)
        Me.LogicalLabel41.Name = "LogicalLabel41"
        Me.LogicalLabel41.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel41.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel41.TabIndex = 179
        Me.LogicalLabel41.Text = "n°"
        Me.LogicalLabel41.WordWrap = True
        '
        'LogicalLabel42
        '
        Me.LogicalLabel42.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel42.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel42.Location = New System.Drawing.Point(74, 1316)
        Me.LogicalLabel42.Name = "LogicalLabel42"
        Me.LogicalLabel42.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel42.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel42.TabIndex = 180
        Me.LogicalLabel42.Text = "n°"
        Me.LogicalLabel42.WordWrap = True
        '
        'LogicalLabel43
        '
        Me.LogicalLabel43.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel43.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel43.Location = New System.Drawing.Point(74, 1383)
        Me.LogicalLabel43.Name = "LogicalLabel43"
        Me.LogicalLabel43.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel43.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel43.TabIndex = 181
        Me.LogicalLabel43.Text = "n°"
        Me.LogicalLabel43.WordWrap = True
        '
        'LogicalLabel44
        '
        Me.LogicalLabel44.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel44.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel44.Location = New System.Drawing.Point(74, 1444)
        Me.LogicalLabel44.Name = "LogicalLabel44"
        Me.LogicalLabel44.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel44.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel44.TabIndex = 182
        Me.LogicalLabel44.Text = "n°"
        Me.LogicalLabel44.WordWrap = True
        '
        'LogicalLabel45
        '
        Me.LogicalLabel45.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel45.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel45.Location = New System.Drawing.Point(74, 1502)
        Me.LogicalLabel45.Name = "LogicalLabel45"
        Me.LogicalLabel45.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel45.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel45.TabIndex = 183
        Me.LogicalLabel45.Text = "n°"
        Me.LogicalLabel45.WordWrap = True
        '
        'LogicalLabel46
        '
        Me.LogicalLabel46.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel46.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel46.Location = New System.Drawing.Point(74, 1529)
        Me.LogicalLabel46.Name = "LogicalLabel46"
        Me.LogicalLabel46.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel46.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel46.TabIndex = 184
        Me.LogicalLabel46.Text = "n°"
        Me.LogicalLabel46.WordWrap = True
        '
        'LogicalLabel47
        '
        Me.LogicalLabel47.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel47.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel47.Location = New System.Drawing.Point(74, 1556)
        Me.LogicalLabel47.Name = "LogicalLabel47"
        Me.LogicalLabel47.Size = New System.Drawing.Size(13, 21)
        Me.LogicalLabel47.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel47.TabIndex = 185
        Me.LogicalLabel47.Text = "n°"
        Me.LogicalLabel47.WordWrap = True
        '
        'LogicalLabel48
        '
        Me.LogicalLabel48.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel48.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel48.Location = New System.Drawing.Point(15, 1583)
        Me.LogicalLabel48.Name = "LogicalLabel48"
        Me.LogicalLabel48.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel48.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel48.TabIndex = 186
        Me.LogicalLabel48.Text = "5. ALTRA EVENTUALE DOCUMENTAZIONE"
        Me.LogicalLabel48.WordWrap = True
        '
        'N_Documenti_altro_1
        '
        Me.N_Documenti_altro_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_Documenti_altro_1.Border.Class = "TextBoxBorder"
        Me.N_Documenti_altro_1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_Documenti_altro_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_Documenti_altro_1.Location = New System.Drawing.Point(55, 1620)
        Me.N_Documenti_altro_1.Name = "N_Documenti_altro_1"
        Me.N_Documenti_altro_1.PreventEnterBeep = True
        Me.N_Documenti_altro_1.Size = New System.Drawing.Size(208, 21)
        Me.N_Documenti_altro_1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_Documenti_altro_1.TabIndex = 67
        Me.N_Documenti_altro_1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_Documenti_altro_1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_Documenti_altro_1.ValoreMaxValidazione = 0.0R
        Me.N_Documenti_altro_1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_Documenti_altro_1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_Documenti_altro_1.WatermarkText = "Indicare n° documenti "
        '
        'Specifica_documenti_altro1
        '
        Me.Specifica_documenti_altro1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Specifica_documenti_altro1.Border.Class = "TextBoxBorder"
        Me.Specifica_documenti_altro1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Specifica_documenti_altro1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Specifica_documenti_altro1.Location = New System.Drawing.Point(269, 1620)
        Me.Specifica_documenti_altro1.Name = "Specifica_documenti_altro1"
        Me.Specifica_documenti_altro1.PreventEnterBeep = True
        Me.Specifica_documenti_altro1.Size = New System.Drawing.Size(620, 21)
        Me.Specifica_documenti_altro1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Specifica_documenti_altro1.TabIndex = 68
        Me.Specifica_documenti_altro1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Specifica_documenti_altro1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Specifica_documenti_altro1.ValoreMaxValidazione = 0.0R
        Me.Specifica_documenti_altro1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Specifica_documenti_altro1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Specifica_documenti_altro1.WatermarkText = "(specificare tipologia documenti)"
        '
        'N_Documenti_altro_2
        '
        Me.N_Documenti_altro_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_Documenti_altro_2.Border.Class = "TextBoxBorder"
        Me.N_Documenti_altro_2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_Documenti_altro_2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_Documenti_altro_2.Location = New System.Drawing.Point(55, 1651)
        Me.N_Documenti_altro_2.Name = "N_Documenti_altro_2"
        Me.N_Documenti_altro_2.PreventEnterBeep = True
        Me.N_Documenti_altro_2.Size = New System.Drawing.Size(208, 21)
        Me.N_Documenti_altro_2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.N_Documenti_altro_2.TabIndex = 70
        Me.N_Documenti_altro_2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.N_Documenti_altro_2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.N_Documenti_altro_2.ValoreMaxValidazione = 0.0R
        Me.N_Documenti_altro_2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_Documenti_altro_2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_Documenti_altro_2.WatermarkText = "Indicare n° documenti "
        '
        'Specifica_documenti_altro2
        '
        Me.Specifica_documenti_altro2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Specifica_documenti_altro2.Border.Class = "TextBoxBorder"
        Me.Specifica_documenti_altro2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Specifica_documenti_altro2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Specifica_documenti_altro2.Location = New System.Drawing.Point(269, 1651)
        Me.Specifica_documenti_altro2.Name = "Specifica_documenti_altro2"
        Me.Specifica_documenti_altro2.PreventEnterBeep = True
        Me.Specifica_documenti_altro2.Size = New System.Drawing.Size(620, 21)
        Me.Specifica_documenti_altro2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Generico
        Me.Specifica_documenti_altro2.TabIndex = 71
        Me.Specifica_documenti_altro2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Specifica_documenti_altro2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Specifica_documenti_altro2.ValoreMaxValidazione = 0.0R
        Me.Specifica_documenti_altro2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Specifica_documenti_altro2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Specifica_documenti_altro2.WatermarkText = "(specificare tipologia documenti)"
        '
        'LogicalLabel49
        '
        Me.LogicalLabel49.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel49.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel49.Location = New System.Drawing.Point(15, 1678)
        Me.LogicalLabel49.Name = "LogicalLabel49"
        Me.LogicalLabel49.Size = New System.Drawing.Size(871, 27)
        Me.LogicalLabel49.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel49.TabIndex = 191
        Me.LogicalLabel49.Text = resources.GetString("LogicalLabel49.Text")
        Me.LogicalLabel49.WordWrap = True
        '
        'LogicalLabel50
        '
        Me.LogicalLabel50.AutoSize = True
        Me.LogicalLabel50.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel50.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel50.Location = New System.Drawing.Point(16, 590)
        Me.LogicalLabel50.Name = "LogicalLabel50"
        Me.LogicalLabel50.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel50.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel50.TabIndex = 193
        Me.LogicalLabel50.Text = "Data"
        '
        'Data_Asseverazione
        '
        Me.Data_Asseverazione.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        '
        '
        '
        Me.Data_Asseverazione.Calendar.AllowMultipleSelection = False
        Me.Data_Asseverazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_Asseverazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_Asseverazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_Asseverazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_Asseverazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Asseverazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_Asseverazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Asseverazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_Asseverazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_Asseverazione.Calendar.Iso8601CalenderFormat = False
        Me.Data_Asseverazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_Asseverazione.Calendar.Name = "monthCalendar"
        Me.Data_Asseverazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_Asseverazione.Calendar.TabIndex = 0
        Me.Data_Asseverazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_Asseverazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_Asseverazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Asseverazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Asseverazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_Asseverazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_Asseverazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_Asseverazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data_Asseverazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_Asseverazione.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_Asseverazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Asseverazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Asseverazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_Asseverazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_Asseverazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_Asseverazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data_Asseverazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_Asseverazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Asseverazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_Asseverazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_Asseverazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Asseverazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_Asseverazione.DropDownImage = Nothing
        Me.Data_Asseverazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_Asseverazione.EnableNullDate = False
        Me.Data_Asseverazione.FlatDropButton = True
        Me.Data_Asseverazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Asseverazione.ForeColor = System.Drawing.Color.Black
        Me.Data_Asseverazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_Asseverazione.Location = New System.Drawing.Point(72, 590)
        Me.Data_Asseverazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_Asseverazione.MinValue = New Date(CType(0, Long))
        Me.Data_Asseverazione.Name = "Data_Asseverazione"
        Me.Data_Asseverazione.NoneButtonVisible = False
        Me.Data_Asseverazione.NullString = "__ / __ / ____"
        Me.Data_Asseverazione.ShowCheckBox = False
        Me.Data_Asseverazione.Size = New System.Drawing.Size(94, 21)
        Me.Data_Asseverazione.Spacing = 1
        Me.Data_Asseverazione.TabIndex = 192
        Me.Data_Asseverazione.UseCurrentCulture = True
        Me.Data_Asseverazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data_progetto2
        '
        Me.Data_progetto2.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        '
        '
        '
        Me.Data_progetto2.Calendar.AllowMultipleSelection = False
        Me.Data_progetto2.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_progetto2.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_progetto2.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_progetto2.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_progetto2.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_progetto2.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto2.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_progetto2.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto2.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_progetto2.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_progetto2.Calendar.Iso8601CalenderFormat = False
        Me.Data_progetto2.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_progetto2.Calendar.Name = "monthCalendar"
        Me.Data_progetto2.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_progetto2.Calendar.TabIndex = 0
        Me.Data_progetto2.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_progetto2.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_progetto2.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto2.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_progetto2.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_progetto2.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_progetto2.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_progetto2.Calendar.NoneButton.Text = "Svuota"
        Me.Data_progetto2.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_progetto2.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_progetto2.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto2.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_progetto2.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_progetto2.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_progetto2.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_progetto2.Calendar.TodayButton.Text = "Oggi"
        Me.Data_progetto2.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_progetto2.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto2.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_progetto2.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_progetto2.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto2.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_progetto2.DropDownImage = Nothing
        Me.Data_progetto2.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_progetto2.EnableNullDate = False
        Me.Data_progetto2.FlatDropButton = True
        Me.Data_progetto2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto2.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_progetto2.Location = New System.Drawing.Point(609, 324)
        Me.Data_progetto2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_progetto2.MinValue = New Date(CType(0, Long))
        Me.Data_progetto2.Name = "Data_progetto2"
        Me.Data_progetto2.NoneButtonVisible = False
        Me.Data_progetto2.NullString = "__ / __ / ____"
        Me.Data_progetto2.ShowCheckBox = False
        Me.Data_progetto2.Size = New System.Drawing.Size(96, 21)
        Me.Data_progetto2.Spacing = 1
        Me.Data_progetto2.TabIndex = 196
        Me.Data_progetto2.UseCurrentCulture = True
        Me.Data_progetto2.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data_progetto
        '
        Me.Data_progetto.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        '
        '
        '
        Me.Data_progetto.Calendar.AllowMultipleSelection = False
        Me.Data_progetto.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_progetto.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_progetto.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_progetto.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_progetto.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_progetto.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_progetto.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_progetto.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_progetto.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_progetto.Calendar.Iso8601CalenderFormat = False
        Me.Data_progetto.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_progetto.Calendar.Name = "monthCalendar"
        Me.Data_progetto.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_progetto.Calendar.TabIndex = 0
        Me.Data_progetto.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_progetto.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_progetto.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_progetto.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_progetto.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_progetto.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_progetto.Calendar.NoneButton.Text = "Svuota"
        Me.Data_progetto.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_progetto.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_progetto.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_progetto.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_progetto.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_progetto.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_progetto.Calendar.TodayButton.Text = "Oggi"
        Me.Data_progetto.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_progetto.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_progetto.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_progetto.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_progetto.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_progetto.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_progetto.DropDownImage = Nothing
        Me.Data_progetto.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_progetto.EnableNullDate = False
        Me.Data_progetto.FlatDropButton = True
        Me.Data_progetto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_progetto.ForeColor = System.Drawing.Color.Black
        Me.Data_progetto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_progetto.Location = New System.Drawing.Point(609, 299)
        Me.Data_progetto.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_progetto.MinValue = New Date(CType(0, Long))
        Me.Data_progetto.Name = "Data_progetto"
        Me.Data_progetto.NoneButtonVisible = False
        Me.Data_progetto.NullString = "__ / __ / ____"
        Me.Data_progetto.ShowCheckBox = False
        Me.Data_progetto.Size = New System.Drawing.Size(96, 21)
        Me.Data_progetto.Spacing = 1
        Me.Data_progetto.TabIndex = 195
        Me.Data_progetto.UseCurrentCulture = True
        Me.Data_progetto.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrPIN21_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data_progetto2)
        Me.Controls.Add(Me.Data_progetto)
        Me.Controls.Add(Me.LogicalLabel50)
        Me.Controls.Add(Me.Data_Asseverazione)
        Me.Controls.Add(Me.LogicalLabel49)
        Me.Controls.Add(Me.N_Documenti_altro_2)
        Me.Controls.Add(Me.Specifica_documenti_altro2)
        Me.Controls.Add(Me.N_Documenti_altro_1)
        Me.Controls.Add(Me.Specifica_documenti_altro1)
        Me.Controls.Add(Me.LogicalLabel48)
        Me.Controls.Add(Me.LogicalLabel47)
        Me.Controls.Add(Me.LogicalLabel46)
        Me.Controls.Add(Me.LogicalLabel45)
        Me.Controls.Add(Me.LogicalLabel44)
        Me.Controls.Add(Me.LogicalLabel43)
        Me.Controls.Add(Me.LogicalLabel42)
        Me.Controls.Add(Me.LogicalLabel41)
        Me.Controls.Add(Me.LogicalLabel40)
        Me.Controls.Add(Me.LogicalLabel39)
        Me.Controls.Add(Me.LogicalLabel38)
        Me.Controls.Add(Me.LogicalLabel37)
        Me.Controls.Add(Me.LogicalLabel36)
        Me.Controls.Add(Me.LogicalLabel35)
        Me.Controls.Add(Me.LogicalLabel34)
        Me.Controls.Add(Me.LogicalLabel33)
        Me.Controls.Add(Me.LogicalLabel32)
        Me.Controls.Add(Me.LogicalLabel31)
        Me.Controls.Add(Me.LogicalLabel30)
        Me.Controls.Add(Me.LogicalLabel29)
        Me.Controls.Add(Me.LogicalLabel28)
        Me.Controls.Add(Me.LogicalLabel27)
        Me.Controls.Add(Me.LogicalLabel25)
        Me.Controls.Add(Me.LogicalLabel26)
        Me.Controls.Add(Me.Ntotale_modelli_REI)
        Me.Controls.Add(Me.Dic_REI)
        Me.Controls.Add(Me.LogicalLabel24)
        Me.Controls.Add(Me.LogicalLabel23)
        Me.Controls.Add(Me.LogicalLabel22)
        Me.Controls.Add(Me.LogicalLabel21)
        Me.Controls.Add(Me.LogicalLabel20)
        Me.Controls.Add(Me.LogicalLabel19)
        Me.Controls.Add(Me.LogicalLabel18)
        Me.Controls.Add(Me.LogicalLabel17)
        Me.Controls.Add(Me.LogicalLabel16)
        Me.Controls.Add(Me.LogicalLabel15)
        Me.Controls.Add(Me.N_CI8)
        Me.Controls.Add(Me.N_DI8)
        Me.Controls.Add(Me.N_DC8)
        Me.Controls.Add(Me.N_CI7)
        Me.Controls.Add(Me.N_DI7)
        Me.Controls.Add(Me.N_DC7)
        Me.Controls.Add(Me.N_CI6)
        Me.Controls.Add(Me.N_DI6)
        Me.Controls.Add(Me.N_DC6)
        Me.Controls.Add(Me.N_CI5)
        Me.Controls.Add(Me.N_DI5)
        Me.Controls.Add(Me.N_DC5)
        Me.Controls.Add(Me.N_CI4)
        Me.Controls.Add(Me.N_DI4)
        Me.Controls.Add(Me.N_DC4)
        Me.Controls.Add(Me.N_CI3)
        Me.Controls.Add(Me.N_DI3)
        Me.Controls.Add(Me.N_DC3)
        Me.Controls.Add(Me.N_CI2)
        Me.Controls.Add(Me.N_DI2)
        Me.Controls.Add(Me.N_DC2)
        Me.Controls.Add(Me.N_CI1)
        Me.Controls.Add(Me.N_DI1)
        Me.Controls.Add(Me.N_DC1)
        Me.Controls.Add(Me.Ntotale_modelli)
        Me.Controls.Add(Me.N_elaborati)
        Me.Controls.Add(Me.N_atti)
        Me.Controls.Add(Me.p5_2)
        Me.Controls.Add(Me.p5_1)
        Me.Controls.Add(Me.p4_II)
        Me.Controls.Add(Me.p4_III)
        Me.Controls.Add(Me.p4_IV)
        Me.Controls.Add(Me.p4_V)
        Me.Controls.Add(Me.p4_VI)
        Me.Controls.Add(Me.p4_VII)
        Me.Controls.Add(Me.p4_VIII)
        Me.Controls.Add(Me.p4_I)
        Me.Controls.Add(Me.Certif_stru)
        Me.Controls.Add(Me.Doc_prog2)
        Me.Controls.Add(Me.Doc_prog1)
        Me.Controls.Add(Me.LogicalLabel14)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.Nprotocollo2)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Nprotocollo)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.documentazioneTecnica)
        Me.Controls.Add(Me.relazionetecnica)
        Me.Controls.Add(Me.Progetti_approvati)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.Categoria3)
        Me.Controls.Add(Me.Sottoclasse3)
        Me.Controls.Add(Me.Nattivita3)
        Me.Controls.Add(Me.Nattivita2)
        Me.Controls.Add(Me.Sottoclasse2)
        Me.Controls.Add(Me.Categoria2)
        Me.Controls.Add(Me.Nattivita)
        Me.Controls.Add(Me.Sottoclasse)
        Me.Controls.Add(Me.Categoria)
        Me.Controls.Add(Me.Attivita_Indirizzo)
        Me.Controls.Add(Me.Attivita_Pin21)
        Me.Controls.Add(Me.Attivita_telefono)
        Me.Controls.Add(Me.Attivita_Provincia)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.Esistente_insediamento)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Nuovo_insediamento)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Name = "ctrPIN21_A"
        Me.Size = New System.Drawing.Size(905, 1711)
        CType(Me.Data_Asseverazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_Asseverazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto2.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
