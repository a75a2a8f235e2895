<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN6_A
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN6_A))
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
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
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Nattivita3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoclasse3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Categoria3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.protProg1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.protProg2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.altro_specifica = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.altro = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.segnaletica_di_sicurezza = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_rivelazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_estinzione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.illuminazione_sicurezza = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_elettrici = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.aree_impianti = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.controllo_fumi = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.vie_esodo = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.compartimentazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.reazione_fuoco = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.resistenza_fuoco = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.caratteristiche_costruttive = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.accesso_mezi_soccorso = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.comunicazioni_separazioni = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.ubicazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Numero_documenti2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Numero_documenti_1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel18 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.dataProg1 = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.dataProg2 = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        CType(Me.dataProg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataProg1.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataProg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataProg2.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 74)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 262
        Me.LogicalLabel11.Text = "LA VERIFICA IN CORSO D’OPERA"
        Me.LogicalLabel11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 50)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 261
        Me.LogicalLabel10.Text = "ai sensi dell’art. 9 del DPR 01/08/2011 n. 151,"
        Me.LogicalLabel10.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 26)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 260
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
        Me.Attivita_CAP.Location = New System.Drawing.Point(783, 125)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(106, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_CAP.TabIndex = 3
        Me.Attivita_CAP.Text = ""
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_CAP.ValoreMaxValidazione = 0
        Me.Attivita_CAP.ValoreMinValidazione = 0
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
        Me.Attivita_Civico.Location = New System.Drawing.Point(681, 125)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_Civico.TabIndex = 2
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Civico.ValoreMaxValidazione = 0
        Me.Attivita_Civico.ValoreMinValidazione = 0
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 967)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 27)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 259
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 272)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(461, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 244
        Me.LogicalLabel4.Text = "con progetto/i approvato/i dal Comando VV.F. (per attività di cat B e C)"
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
        Me.Nattivita2.Location = New System.Drawing.Point(589, 206)
        Me.Nattivita2.Name = "Nattivita2"
        Me.Nattivita2.PreventEnterBeep = True
        Me.Nattivita2.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Nattivita2.TabIndex = 10
        Me.Nattivita2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Nattivita2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita2.ValoreMaxValidazione = 0
        Me.Nattivita2.ValoreMinValidazione = 0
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
        Me.Sottoclasse2.Location = New System.Drawing.Point(691, 206)
        Me.Sottoclasse2.Name = "Sottoclasse2"
        Me.Sottoclasse2.PreventEnterBeep = True
        Me.Sottoclasse2.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Sottoclasse2.TabIndex = 11
        Me.Sottoclasse2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Sottoclasse2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse2.ValoreMaxValidazione = 0
        Me.Sottoclasse2.ValoreMinValidazione = 0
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
        Me.Categoria2.Location = New System.Drawing.Point(793, 206)
        Me.Categoria2.Name = "Categoria2"
        Me.Categoria2.PreventEnterBeep = True
        Me.Categoria2.Size = New System.Drawing.Size(96, 21)
        Me.Categoria2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Categoria2.TabIndex = 12
        Me.Categoria2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Categoria2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria2.ValoreMaxValidazione = 0
        Me.Categoria2.ValoreMinValidazione = 0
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
        Me.Nattivita.Location = New System.Drawing.Point(589, 179)
        Me.Nattivita.Name = "Nattivita"
        Me.Nattivita.PreventEnterBeep = True
        Me.Nattivita.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Nattivita.TabIndex = 7
        Me.Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita.ValoreMaxValidazione = 0
        Me.Nattivita.ValoreMinValidazione = 0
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
        Me.Sottoclasse.Location = New System.Drawing.Point(691, 179)
        Me.Sottoclasse.Name = "Sottoclasse"
        Me.Sottoclasse.PreventEnterBeep = True
        Me.Sottoclasse.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Sottoclasse.TabIndex = 8
        Me.Sottoclasse.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Sottoclasse.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse.ValoreMaxValidazione = 0
        Me.Sottoclasse.ValoreMinValidazione = 0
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
        Me.Categoria.Location = New System.Drawing.Point(793, 179)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.PreventEnterBeep = True
        Me.Categoria.Size = New System.Drawing.Size(96, 21)
        Me.Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Categoria.TabIndex = 9
        Me.Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria.ValoreMaxValidazione = 0
        Me.Categoria.ValoreMinValidazione = 0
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
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(84, 125)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(591, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_Indirizzo.TabIndex = 1
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0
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
        Me.Attivita.Location = New System.Drawing.Point(84, 98)
        Me.Attivita.Name = "Attivita"
        Me.Attivita.PreventEnterBeep = True
        Me.Attivita.Size = New System.Drawing.Size(805, 21)
        Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita.TabIndex = 0
        Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita.ValoreMaxValidazione = 0
        Me.Attivita.ValoreMinValidazione = 0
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
        Me.Attivita_telefono.Location = New System.Drawing.Point(619, 152)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(270, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_telefono.TabIndex = 6
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_telefono.ValoreMaxValidazione = 0
        Me.Attivita_telefono.ValoreMinValidazione = 0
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
        Me.Attivita_Provincia.Location = New System.Drawing.Point(517, 152)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_Provincia.TabIndex = 5
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Provincia.ValoreMaxValidazione = 0
        Me.Attivita_Provincia.ValoreMinValidazione = 0
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 179)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(484, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 235
        Me.LogicalLabel3.Text = "La/e attività oggetto di valutazione sono individuate¹ ai n./sotto classe/ cat."
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 123)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 232
        Me.LogicalLabel2.Text = "sita in "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 98)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(63, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 231
        Me.LogicalLabel1.Text = "all’attività"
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
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 152)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Attivita_Comune.TabIndex = 4
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Attivita_Comune.ValoreMaxValidazione = 0
        Me.Attivita_Comune.ValoreMinValidazione = 0
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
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
        Me.Nattivita3.Location = New System.Drawing.Point(589, 233)
        Me.Nattivita3.Name = "Nattivita3"
        Me.Nattivita3.PreventEnterBeep = True
        Me.Nattivita3.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Nattivita3.TabIndex = 13
        Me.Nattivita3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Nattivita3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Nattivita3.ValoreMaxValidazione = 0
        Me.Nattivita3.ValoreMinValidazione = 0
        Me.Nattivita3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita3.WatermarkText = "numero"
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
        Me.Sottoclasse3.Location = New System.Drawing.Point(691, 233)
        Me.Sottoclasse3.Name = "Sottoclasse3"
        Me.Sottoclasse3.PreventEnterBeep = True
        Me.Sottoclasse3.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Sottoclasse3.TabIndex = 14
        Me.Sottoclasse3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Sottoclasse3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Sottoclasse3.ValoreMaxValidazione = 0
        Me.Sottoclasse3.ValoreMinValidazione = 0
        Me.Sottoclasse3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse3.WatermarkText = "sotto classe"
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
        Me.Categoria3.Location = New System.Drawing.Point(793, 233)
        Me.Categoria3.Name = "Categoria3"
        Me.Categoria3.PreventEnterBeep = True
        Me.Categoria3.Size = New System.Drawing.Size(96, 21)
        Me.Categoria3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Categoria3.TabIndex = 15
        Me.Categoria3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Categoria3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Categoria3.ValoreMaxValidazione = 0
        Me.Categoria3.ValoreMinValidazione = 0
        Me.Categoria3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria3.WatermarkText = "categoria"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(536, 272)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 266
        Me.LogicalLabel12.Text = "in data"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(739, 272)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 267
        Me.LogicalLabel13.Text = "prot. n."
        '
        'protProg1
        '
        Me.protProg1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.protProg1.Border.Class = "TextBoxBorder"
        Me.protProg1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.protProg1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.protProg1.Location = New System.Drawing.Point(793, 270)
        Me.protProg1.Name = "protProg1"
        Me.protProg1.PreventEnterBeep = True
        Me.protProg1.Size = New System.Drawing.Size(96, 21)
        Me.protProg1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.protProg1.TabIndex = 17
        Me.protProg1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.protProg1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.protProg1.ValoreMaxValidazione = 0
        Me.protProg1.ValoreMinValidazione = 0
        Me.protProg1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'protProg2
        '
        Me.protProg2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.protProg2.Border.Class = "TextBoxBorder"
        Me.protProg2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.protProg2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.protProg2.Location = New System.Drawing.Point(793, 297)
        Me.protProg2.Name = "protProg2"
        Me.protProg2.PreventEnterBeep = True
        Me.protProg2.Size = New System.Drawing.Size(96, 21)
        Me.protProg2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.protProg2.TabIndex = 19
        Me.protProg2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.protProg2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.protProg2.ValoreMaxValidazione = 0
        Me.protProg2.ValoreMinValidazione = 0
        Me.protProg2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(739, 299)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 272
        Me.LogicalLabel5.Text = "prot. n."
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(536, 299)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 271
        Me.LogicalLabel6.Text = "in data"
        '
        'altro_specifica
        '
        Me.altro_specifica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.altro_specifica.Border.Class = "TextBoxBorder"
        Me.altro_specifica.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.altro_specifica.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.altro_specifica.Location = New System.Drawing.Point(189, 806)
        Me.altro_specifica.Name = "altro_specifica"
        Me.altro_specifica.PreventEnterBeep = True
        Me.altro_specifica.Size = New System.Drawing.Size(700, 21)
        Me.altro_specifica.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.altro_specifica.TabIndex = 36
        Me.altro_specifica.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.altro_specifica.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.altro_specifica.ValoreMaxValidazione = 0
        Me.altro_specifica.ValoreMinValidazione = 0
        Me.altro_specifica.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'altro
        '
        Me.altro.BackColor = System.Drawing.Color.White
        Me.altro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.altro.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.altro.ForeColor = System.Drawing.Color.Black
        Me.altro.Location = New System.Drawing.Point(24, 806)
        Me.altro.Name = "altro"
        Me.altro.Size = New System.Drawing.Size(159, 23)
        Me.altro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.altro.TabIndex = 35
        Me.altro.Text = "altro ( specificare)"
        '
        'segnaletica_di_sicurezza
        '
        Me.segnaletica_di_sicurezza.BackColor = System.Drawing.Color.White
        Me.segnaletica_di_sicurezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.segnaletica_di_sicurezza.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.segnaletica_di_sicurezza.ForeColor = System.Drawing.Color.Black
        Me.segnaletica_di_sicurezza.Location = New System.Drawing.Point(24, 777)
        Me.segnaletica_di_sicurezza.Name = "segnaletica_di_sicurezza"
        Me.segnaletica_di_sicurezza.Size = New System.Drawing.Size(865, 23)
        Me.segnaletica_di_sicurezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.segnaletica_di_sicurezza.TabIndex = 34
        Me.segnaletica_di_sicurezza.Text = "segnaletica di sicurezza;"
        '
        'impianti_rivelazione
        '
        Me.impianti_rivelazione.BackColor = System.Drawing.Color.White
        Me.impianti_rivelazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_rivelazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_rivelazione.ForeColor = System.Drawing.Color.Black
        Me.impianti_rivelazione.Location = New System.Drawing.Point(24, 748)
        Me.impianti_rivelazione.Name = "impianti_rivelazione"
        Me.impianti_rivelazione.Size = New System.Drawing.Size(865, 23)
        Me.impianti_rivelazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_rivelazione.TabIndex = 33
        Me.impianti_rivelazione.Text = "impianti di rivelazione, segnalazione e allarme;"
        '
        'impianti_estinzione
        '
        Me.impianti_estinzione.BackColor = System.Drawing.Color.White
        Me.impianti_estinzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_estinzione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_estinzione.ForeColor = System.Drawing.Color.Black
        Me.impianti_estinzione.Location = New System.Drawing.Point(24, 718)
        Me.impianti_estinzione.Name = "impianti_estinzione"
        Me.impianti_estinzione.Size = New System.Drawing.Size(865, 23)
        Me.impianti_estinzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_estinzione.TabIndex = 32
        Me.impianti_estinzione.Text = "mezzi ed impianti di estinzione degli incendi;"
        '
        'illuminazione_sicurezza
        '
        Me.illuminazione_sicurezza.BackColor = System.Drawing.Color.White
        Me.illuminazione_sicurezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.illuminazione_sicurezza.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.illuminazione_sicurezza.ForeColor = System.Drawing.Color.Black
        Me.illuminazione_sicurezza.Location = New System.Drawing.Point(24, 689)
        Me.illuminazione_sicurezza.Name = "illuminazione_sicurezza"
        Me.illuminazione_sicurezza.Size = New System.Drawing.Size(865, 23)
        Me.illuminazione_sicurezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.illuminazione_sicurezza.TabIndex = 31
        Me.illuminazione_sicurezza.Text = "illuminazione di sicurezza;"
        '
        'impianti_elettrici
        '
        Me.impianti_elettrici.BackColor = System.Drawing.Color.White
        Me.impianti_elettrici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_elettrici.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_elettrici.ForeColor = System.Drawing.Color.Black
        Me.impianti_elettrici.Location = New System.Drawing.Point(24, 660)
        Me.impianti_elettrici.Name = "impianti_elettrici"
        Me.impianti_elettrici.Size = New System.Drawing.Size(865, 23)
        Me.impianti_elettrici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_elettrici.TabIndex = 30
        Me.impianti_elettrici.Text = "impianti elettrici di sicurezza;"
        '
        'aree_impianti
        '
        Me.aree_impianti.BackColor = System.Drawing.Color.White
        Me.aree_impianti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.aree_impianti.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.aree_impianti.ForeColor = System.Drawing.Color.Black
        Me.aree_impianti.Location = New System.Drawing.Point(24, 631)
        Me.aree_impianti.Name = "aree_impianti"
        Me.aree_impianti.Size = New System.Drawing.Size(865, 23)
        Me.aree_impianti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.aree_impianti.TabIndex = 29
        Me.aree_impianti.Text = "aree ed impianti a rischio specifico;"
        '
        'controllo_fumi
        '
        Me.controllo_fumi.BackColor = System.Drawing.Color.White
        Me.controllo_fumi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.controllo_fumi.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.controllo_fumi.ForeColor = System.Drawing.Color.Black
        Me.controllo_fumi.Location = New System.Drawing.Point(24, 602)
        Me.controllo_fumi.Name = "controllo_fumi"
        Me.controllo_fumi.Size = New System.Drawing.Size(865, 23)
        Me.controllo_fumi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.controllo_fumi.TabIndex = 28
        Me.controllo_fumi.Text = "sistema di controllo dei fumi naturale o meccanico;"
        '
        'vie_esodo
        '
        Me.vie_esodo.BackColor = System.Drawing.Color.White
        Me.vie_esodo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.vie_esodo.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.vie_esodo.ForeColor = System.Drawing.Color.Black
        Me.vie_esodo.Location = New System.Drawing.Point(24, 573)
        Me.vie_esodo.Name = "vie_esodo"
        Me.vie_esodo.Size = New System.Drawing.Size(865, 23)
        Me.vie_esodo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.vie_esodo.TabIndex = 27
        Me.vie_esodo.Text = "vie esodo;"
        '
        'compartimentazione
        '
        Me.compartimentazione.BackColor = System.Drawing.Color.White
        Me.compartimentazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.compartimentazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.compartimentazione.ForeColor = System.Drawing.Color.Black
        Me.compartimentazione.Location = New System.Drawing.Point(24, 544)
        Me.compartimentazione.Name = "compartimentazione"
        Me.compartimentazione.Size = New System.Drawing.Size(865, 23)
        Me.compartimentazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.compartimentazione.TabIndex = 26
        Me.compartimentazione.Text = "compartimentazione;"
        '
        'reazione_fuoco
        '
        Me.reazione_fuoco.BackColor = System.Drawing.Color.White
        Me.reazione_fuoco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.reazione_fuoco.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.reazione_fuoco.ForeColor = System.Drawing.Color.Black
        Me.reazione_fuoco.Location = New System.Drawing.Point(24, 515)
        Me.reazione_fuoco.Name = "reazione_fuoco"
        Me.reazione_fuoco.Size = New System.Drawing.Size(865, 23)
        Me.reazione_fuoco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.reazione_fuoco.TabIndex = 25
        Me.reazione_fuoco.Text = "reazione al fuoco;"
        '
        'resistenza_fuoco
        '
        Me.resistenza_fuoco.BackColor = System.Drawing.Color.White
        Me.resistenza_fuoco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.resistenza_fuoco.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.resistenza_fuoco.ForeColor = System.Drawing.Color.Black
        Me.resistenza_fuoco.Location = New System.Drawing.Point(24, 486)
        Me.resistenza_fuoco.Name = "resistenza_fuoco"
        Me.resistenza_fuoco.Size = New System.Drawing.Size(865, 23)
        Me.resistenza_fuoco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.resistenza_fuoco.TabIndex = 24
        Me.resistenza_fuoco.Text = "resistenza al fuoco;"
        '
        'caratteristiche_costruttive
        '
        Me.caratteristiche_costruttive.BackColor = System.Drawing.Color.White
        Me.caratteristiche_costruttive.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.caratteristiche_costruttive.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.caratteristiche_costruttive.ForeColor = System.Drawing.Color.Black
        Me.caratteristiche_costruttive.Location = New System.Drawing.Point(24, 457)
        Me.caratteristiche_costruttive.Name = "caratteristiche_costruttive"
        Me.caratteristiche_costruttive.Size = New System.Drawing.Size(865, 23)
        Me.caratteristiche_costruttive.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.caratteristiche_costruttive.TabIndex = 23
        Me.caratteristiche_costruttive.Text = "caratteristiche costruttive e lay-out (distanziamenti, separazioni, isolamento);"
        '
        'accesso_mezi_soccorso
        '
        Me.accesso_mezi_soccorso.BackColor = System.Drawing.Color.White
        Me.accesso_mezi_soccorso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.accesso_mezi_soccorso.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.accesso_mezi_soccorso.ForeColor = System.Drawing.Color.Black
        Me.accesso_mezi_soccorso.Location = New System.Drawing.Point(24, 428)
        Me.accesso_mezi_soccorso.Name = "accesso_mezi_soccorso"
        Me.accesso_mezi_soccorso.Size = New System.Drawing.Size(865, 23)
        Me.accesso_mezi_soccorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.accesso_mezi_soccorso.TabIndex = 22
        Me.accesso_mezi_soccorso.Text = "accesso all‘area ed accostamento dei mezzi di soccorso;"
        '
        'comunicazioni_separazioni
        '
        Me.comunicazioni_separazioni.BackColor = System.Drawing.Color.White
        Me.comunicazioni_separazioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.comunicazioni_separazioni.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.comunicazioni_separazioni.ForeColor = System.Drawing.Color.Black
        Me.comunicazioni_separazioni.Location = New System.Drawing.Point(24, 399)
        Me.comunicazioni_separazioni.Name = "comunicazioni_separazioni"
        Me.comunicazioni_separazioni.Size = New System.Drawing.Size(865, 23)
        Me.comunicazioni_separazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.comunicazioni_separazioni.TabIndex = 21
        Me.comunicazioni_separazioni.Text = "comunicazioni e separazioni;"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(15, 344)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(859, 20)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 276
        Me.LogicalLabel7.Text = "L’istanza è limitata ai seguenti aspetti di prevenzione incendi: (barrare una o p" & _
            "iù caselle)"
        Me.LogicalLabel7.WordWrap = True
        '
        'ubicazione
        '
        Me.ubicazione.BackColor = System.Drawing.Color.White
        Me.ubicazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ubicazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.ubicazione.ForeColor = System.Drawing.Color.Black
        Me.ubicazione.Location = New System.Drawing.Point(24, 370)
        Me.ubicazione.Name = "ubicazione"
        Me.ubicazione.Size = New System.Drawing.Size(865, 23)
        Me.ubicazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ubicazione.TabIndex = 20
        Me.ubicazione.Text = "ubicazione;"
        '
        'Numero_documenti2
        '
        Me.Numero_documenti2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Numero_documenti2.Border.Class = "TextBoxBorder"
        Me.Numero_documenti2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Numero_documenti2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti2.Location = New System.Drawing.Point(15, 923)
        Me.Numero_documenti2.Name = "Numero_documenti2"
        Me.Numero_documenti2.PreventEnterBeep = True
        Me.Numero_documenti2.Size = New System.Drawing.Size(874, 21)
        Me.Numero_documenti2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Numero_documenti2.TabIndex = 38
        Me.Numero_documenti2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Numero_documenti2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Numero_documenti2.ValoreMaxValidazione = 0
        Me.Numero_documenti2.ValoreMinValidazione = 0
        Me.Numero_documenti2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti2.WatermarkText = "(specificare numero e tipologia dei documenti allegati)"
        '
        'Numero_documenti_1
        '
        Me.Numero_documenti_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Numero_documenti_1.Border.Class = "TextBoxBorder"
        Me.Numero_documenti_1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Numero_documenti_1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti_1.Location = New System.Drawing.Point(15, 896)
        Me.Numero_documenti_1.Name = "Numero_documenti_1"
        Me.Numero_documenti_1.PreventEnterBeep = True
        Me.Numero_documenti_1.Size = New System.Drawing.Size(874, 21)
        Me.Numero_documenti_1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Float
        Me.Numero_documenti_1.TabIndex = 37
        Me.Numero_documenti_1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.TroncaDecimali
        Me.Numero_documenti_1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.Numero_documenti_1.ValoreMaxValidazione = 0
        Me.Numero_documenti_1.ValoreMinValidazione = 0
        Me.Numero_documenti_1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_documenti_1.WatermarkText = "(specificare numero e tipologia dei documenti allegati)"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel18.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel18.Location = New System.Drawing.Point(15, 852)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(874, 38)
        Me.LogicalLabel18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel18.TabIndex = 295
        Me.LogicalLabel18.Text = "Si allega la documentazione tecnica debitamente firmata, illustrativa degli aspet" & _
            "ti di prevenzione incendi oggetto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "della ist" & _
            "anza di verifica in corso d’opera, così distinta:"
        Me.LogicalLabel18.WordWrap = True
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(15, 3)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(272, 19)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel14.TabIndex = 296
        Me.LogicalLabel14.Text = "responsabile dell’attività sotto specificata,"
        '
        'dataProg1
        '
        Me.dataProg1.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.dataProg1.Calendar.AllowMultipleSelection = False
        Me.dataProg1.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.dataProg1.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.dataProg1.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.dataProg1.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.dataProg1.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.dataProg1.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg1.Calendar.ForeColor = System.Drawing.Color.Black
        Me.dataProg1.Calendar.GridBackColor = System.Drawing.Color.White
        Me.dataProg1.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg1.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.dataProg1.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.dataProg1.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.dataProg1.Calendar.Iso8601CalenderFormat = False
        Me.dataProg1.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.dataProg1.Calendar.Name = "monthCalendar"
        Me.dataProg1.Calendar.SelectedDates = New Date(-1) {}
        Me.dataProg1.Calendar.TabIndex = 0
        Me.dataProg1.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.dataProg1.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.dataProg1.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg1.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.dataProg1.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.dataProg1.Calendar.NoneButton.IsBackStageButton = False
        Me.dataProg1.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.dataProg1.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.dataProg1.Calendar.NoneButton.Text = "Svuota"
        Me.dataProg1.Calendar.NoneButton.UseVisualStyle = False
        Me.dataProg1.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.dataProg1.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg1.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.dataProg1.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.dataProg1.Calendar.TodayButton.IsBackStageButton = False
        Me.dataProg1.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.dataProg1.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.dataProg1.Calendar.TodayButton.Text = "Oggi"
        Me.dataProg1.Calendar.TodayButton.UseVisualStyle = False
        Me.dataProg1.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg1.CalendarMonthBackground = System.Drawing.Color.White
        Me.dataProg1.CalendarSize = New System.Drawing.Size(189, 176)
        Me.dataProg1.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg1.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.dataProg1.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.dataProg1.DropDownImage = Nothing
        Me.dataProg1.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.dataProg1.EnableNullDate = False
        Me.dataProg1.FlatDropButton = True
        Me.dataProg1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg1.ForeColor = System.Drawing.Color.Black
        Me.dataProg1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataProg1.Location = New System.Drawing.Point(589, 270)
        Me.dataProg1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.dataProg1.MinValue = New Date(CType(0, Long))
        Me.dataProg1.Name = "dataProg1"
        Me.dataProg1.NoneButtonVisible = False
        Me.dataProg1.NullString = "__ / __ / ____"
        Me.dataProg1.ShowCheckBox = False
        Me.dataProg1.Size = New System.Drawing.Size(96, 21)
        Me.dataProg1.Spacing = 1
        Me.dataProg1.TabIndex = 16
        Me.dataProg1.UseCurrentCulture = True
        Me.dataProg1.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'dataProg2
        '
        Me.dataProg2.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.dataProg2.Calendar.AllowMultipleSelection = False
        Me.dataProg2.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.dataProg2.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.dataProg2.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.dataProg2.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.dataProg2.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.dataProg2.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg2.Calendar.ForeColor = System.Drawing.Color.Black
        Me.dataProg2.Calendar.GridBackColor = System.Drawing.Color.White
        Me.dataProg2.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg2.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.dataProg2.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.dataProg2.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.dataProg2.Calendar.Iso8601CalenderFormat = False
        Me.dataProg2.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.dataProg2.Calendar.Name = "monthCalendar"
        Me.dataProg2.Calendar.SelectedDates = New Date(-1) {}
        Me.dataProg2.Calendar.TabIndex = 0
        Me.dataProg2.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.dataProg2.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.dataProg2.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg2.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.dataProg2.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.dataProg2.Calendar.NoneButton.IsBackStageButton = False
        Me.dataProg2.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.dataProg2.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.dataProg2.Calendar.NoneButton.Text = "Svuota"
        Me.dataProg2.Calendar.NoneButton.UseVisualStyle = False
        Me.dataProg2.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.dataProg2.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg2.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.dataProg2.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.dataProg2.Calendar.TodayButton.IsBackStageButton = False
        Me.dataProg2.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.dataProg2.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.dataProg2.Calendar.TodayButton.Text = "Oggi"
        Me.dataProg2.Calendar.TodayButton.UseVisualStyle = False
        Me.dataProg2.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg2.CalendarMonthBackground = System.Drawing.Color.White
        Me.dataProg2.CalendarSize = New System.Drawing.Size(189, 176)
        Me.dataProg2.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dataProg2.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.dataProg2.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.dataProg2.DropDownImage = Nothing
        Me.dataProg2.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.dataProg2.EnableNullDate = False
        Me.dataProg2.FlatDropButton = True
        Me.dataProg2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dataProg2.ForeColor = System.Drawing.Color.Black
        Me.dataProg2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataProg2.Location = New System.Drawing.Point(589, 297)
        Me.dataProg2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.dataProg2.MinValue = New Date(CType(0, Long))
        Me.dataProg2.Name = "dataProg2"
        Me.dataProg2.NoneButtonVisible = False
        Me.dataProg2.NullString = "__ / __ / ____"
        Me.dataProg2.ShowCheckBox = False
        Me.dataProg2.Size = New System.Drawing.Size(96, 21)
        Me.dataProg2.Spacing = 1
        Me.dataProg2.TabIndex = 18
        Me.dataProg2.UseCurrentCulture = True
        Me.dataProg2.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrPIN6_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.altro_specifica)
        Me.Controls.Add(Me.LogicalLabel14)
        Me.Controls.Add(Me.Numero_documenti2)
        Me.Controls.Add(Me.Numero_documenti_1)
        Me.Controls.Add(Me.LogicalLabel18)
        Me.Controls.Add(Me.altro)
        Me.Controls.Add(Me.segnaletica_di_sicurezza)
        Me.Controls.Add(Me.impianti_rivelazione)
        Me.Controls.Add(Me.impianti_estinzione)
        Me.Controls.Add(Me.illuminazione_sicurezza)
        Me.Controls.Add(Me.impianti_elettrici)
        Me.Controls.Add(Me.aree_impianti)
        Me.Controls.Add(Me.controllo_fumi)
        Me.Controls.Add(Me.vie_esodo)
        Me.Controls.Add(Me.compartimentazione)
        Me.Controls.Add(Me.reazione_fuoco)
        Me.Controls.Add(Me.resistenza_fuoco)
        Me.Controls.Add(Me.caratteristiche_costruttive)
        Me.Controls.Add(Me.accesso_mezi_soccorso)
        Me.Controls.Add(Me.comunicazioni_separazioni)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.ubicazione)
        Me.Controls.Add(Me.protProg2)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.protProg1)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.Nattivita3)
        Me.Controls.Add(Me.Sottoclasse3)
        Me.Controls.Add(Me.Categoria3)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.LogicalLabel8)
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
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.dataProg1)
        Me.Controls.Add(Me.dataProg2)
        Me.Name = "ctrPIN6_A"
        Me.Size = New System.Drawing.Size(905, 995)
        CType(Me.dataProg1.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataProg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataProg2.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataProg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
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
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents protProg1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents protProg2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents altro_specifica As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents altro As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents segnaletica_di_sicurezza As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_rivelazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_estinzione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents illuminazione_sicurezza As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_elettrici As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents aree_impianti As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents controllo_fumi As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents vie_esodo As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents compartimentazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents reazione_fuoco As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents resistenza_fuoco As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents caratteristiche_costruttive As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents accesso_mezi_soccorso As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents comunicazioni_separazioni As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents ubicazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Numero_documenti2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Numero_documenti_1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel18 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents dataProg1 As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents dataProg2 As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker

End Class
