<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN7_A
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN7_A))
        Me.Attivita7_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita8_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita4_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita5_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita6_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita1_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita2_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita3_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Titolo_subentro = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Pratica_VVF = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Sottoscritto_Nominativo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoscritto_indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoscritto_civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoscritto_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoscritto_comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Sottoscritto_provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Data_Voltura = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        CType(Me.Data_Voltura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_Voltura.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Attivita7_Categoria
        '
        Me.Attivita7_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita7_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita7_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita7_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita7_Categoria.Location = New System.Drawing.Point(603, 254)
        Me.Attivita7_Categoria.Name = "Attivita7_Categoria"
        Me.Attivita7_Categoria.PreventEnterBeep = True
        Me.Attivita7_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita7_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita7_Categoria.TabIndex = 15
        Me.Attivita7_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita7_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita7_Categoria.ValoreMaxValidazione = 0
        Me.Attivita7_Categoria.ValoreMinValidazione = 0
        Me.Attivita7_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita8_Categoria
        '
        Me.Attivita8_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita8_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita8_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita8_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita8_Categoria.Location = New System.Drawing.Point(749, 254)
        Me.Attivita8_Categoria.Name = "Attivita8_Categoria"
        Me.Attivita8_Categoria.PreventEnterBeep = True
        Me.Attivita8_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita8_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita8_Categoria.TabIndex = 16
        Me.Attivita8_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita8_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita8_Categoria.ValoreMaxValidazione = 0
        Me.Attivita8_Categoria.ValoreMinValidazione = 0
        Me.Attivita8_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 326)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 284
        Me.LogicalLabel11.Text = "D I C H I A R A"
        Me.LogicalLabel11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 68)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 282
        Me.LogicalLabel9.Text = "D I C H I A R A"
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
        Me.Attivita_CAP.Location = New System.Drawing.Point(783, 146)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(106, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_CAP.TabIndex = 4
        Me.Attivita_CAP.Text = ""
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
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
        Me.Attivita_Civico.Location = New System.Drawing.Point(681, 146)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Civico.TabIndex = 3
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita_Civico.ValoreMaxValidazione = 0
        Me.Attivita_Civico.ValoreMinValidazione = 0
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'Attivita4_Categoria
        '
        Me.Attivita4_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita4_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita4_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita4_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita4_Categoria.Location = New System.Drawing.Point(749, 227)
        Me.Attivita4_Categoria.Name = "Attivita4_Categoria"
        Me.Attivita4_Categoria.PreventEnterBeep = True
        Me.Attivita4_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita4_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita4_Categoria.TabIndex = 12
        Me.Attivita4_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita4_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita4_Categoria.ValoreMaxValidazione = 0
        Me.Attivita4_Categoria.ValoreMinValidazione = 0
        Me.Attivita4_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita5_Categoria
        '
        Me.Attivita5_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita5_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita5_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita5_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita5_Categoria.Location = New System.Drawing.Point(311, 254)
        Me.Attivita5_Categoria.Name = "Attivita5_Categoria"
        Me.Attivita5_Categoria.PreventEnterBeep = True
        Me.Attivita5_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita5_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita5_Categoria.TabIndex = 13
        Me.Attivita5_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita5_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita5_Categoria.ValoreMaxValidazione = 0
        Me.Attivita5_Categoria.ValoreMinValidazione = 0
        Me.Attivita5_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita6_Categoria
        '
        Me.Attivita6_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita6_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita6_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita6_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita6_Categoria.Location = New System.Drawing.Point(457, 254)
        Me.Attivita6_Categoria.Name = "Attivita6_Categoria"
        Me.Attivita6_Categoria.PreventEnterBeep = True
        Me.Attivita6_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita6_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita6_Categoria.TabIndex = 14
        Me.Attivita6_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita6_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita6_Categoria.ValoreMaxValidazione = 0
        Me.Attivita6_Categoria.ValoreMinValidazione = 0
        Me.Attivita6_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita1_Categoria
        '
        Me.Attivita1_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita1_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita1_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita1_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita1_Categoria.Location = New System.Drawing.Point(311, 227)
        Me.Attivita1_Categoria.Name = "Attivita1_Categoria"
        Me.Attivita1_Categoria.PreventEnterBeep = True
        Me.Attivita1_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita1_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita1_Categoria.TabIndex = 9
        Me.Attivita1_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita1_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita1_Categoria.ValoreMaxValidazione = 0
        Me.Attivita1_Categoria.ValoreMinValidazione = 0
        Me.Attivita1_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita2_Categoria
        '
        Me.Attivita2_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita2_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita2_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita2_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita2_Categoria.Location = New System.Drawing.Point(457, 227)
        Me.Attivita2_Categoria.Name = "Attivita2_Categoria"
        Me.Attivita2_Categoria.PreventEnterBeep = True
        Me.Attivita2_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita2_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita2_Categoria.TabIndex = 10
        Me.Attivita2_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita2_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita2_Categoria.ValoreMaxValidazione = 0
        Me.Attivita2_Categoria.ValoreMinValidazione = 0
        Me.Attivita2_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Attivita3_Categoria
        '
        Me.Attivita3_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Attivita3_Categoria.Border.Class = "TextBoxBorder"
        Me.Attivita3_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita3_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita3_Categoria.Location = New System.Drawing.Point(603, 227)
        Me.Attivita3_Categoria.Name = "Attivita3_Categoria"
        Me.Attivita3_Categoria.PreventEnterBeep = True
        Me.Attivita3_Categoria.Size = New System.Drawing.Size(140, 21)
        Me.Attivita3_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita3_Categoria.TabIndex = 11
        Me.Attivita3_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita3_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita3_Categoria.ValoreMaxValidazione = 0
        Me.Attivita3_Categoria.ValoreMinValidazione = 0
        Me.Attivita3_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(84, 146)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(591, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Indirizzo.TabIndex = 2
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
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
        Me.Attivita.Location = New System.Drawing.Point(240, 119)
        Me.Attivita.Name = "Attivita"
        Me.Attivita.PreventEnterBeep = True
        Me.Attivita.Size = New System.Drawing.Size(649, 21)
        Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita.TabIndex = 1
        Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita.ValoreMaxValidazione = 0
        Me.Attivita.ValoreMinValidazione = 0
        Me.Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.WatermarkText = "tipo di attività (albergo, scuola, centrale termica, etc.)"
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
        Me.Attivita_telefono.Location = New System.Drawing.Point(619, 173)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(270, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_telefono.TabIndex = 7
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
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
        Me.Attivita_Provincia.Location = New System.Drawing.Point(517, 173)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Provincia.TabIndex = 6
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita_Provincia.ValoreMaxValidazione = 0
        Me.Attivita_Provincia.ValoreMinValidazione = 0
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 229)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(239, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 275
        Me.LogicalLabel3.Text = "individuata/e¹ ai n./sotto classe/ cat.:"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 144)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 272
        Me.LogicalLabel2.Text = "sita in "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 119)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(198, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 271
        Me.LogicalLabel1.Text = "quale responsabile dell’attività"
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
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 173)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Attivita_Comune.TabIndex = 5
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Attivita_Comune.ValoreMaxValidazione = 0
        Me.Attivita_Comune.ValoreMinValidazione = 0
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
        '
        'Titolo_subentro
        '
        Me.Titolo_subentro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Titolo_subentro.Border.Class = "TextBoxBorder"
        Me.Titolo_subentro.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Titolo_subentro.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Titolo_subentro.Location = New System.Drawing.Point(240, 92)
        Me.Titolo_subentro.Name = "Titolo_subentro"
        Me.Titolo_subentro.PreventEnterBeep = True
        Me.Titolo_subentro.Size = New System.Drawing.Size(649, 21)
        Me.Titolo_subentro.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Titolo_subentro.TabIndex = 0
        Me.Titolo_subentro.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Titolo_subentro.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Titolo_subentro.ValoreMaxValidazione = 0
        Me.Titolo_subentro.ValoreMinValidazione = 0
        Me.Titolo_subentro.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Titolo_subentro.WatermarkText = "indicare titolo e riferimenti del subentro"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 92)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(219, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 289
        Me.LogicalLabel4.Text = "di essere subentrato, a seguito di"
        '
        'Pratica_VVF
        '
        Me.Pratica_VVF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Pratica_VVF.Border.Class = "TextBoxBorder"
        Me.Pratica_VVF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Pratica_VVF.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Pratica_VVF.Location = New System.Drawing.Point(311, 200)
        Me.Pratica_VVF.Name = "Pratica_VVF"
        Me.Pratica_VVF.PreventEnterBeep = True
        Me.Pratica_VVF.Size = New System.Drawing.Size(200, 21)
        Me.Pratica_VVF.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Pratica_VVF.TabIndex = 8
        Me.Pratica_VVF.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Pratica_VVF.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Pratica_VVF.ValoreMaxValidazione = 0
        Me.Pratica_VVF.ValoreMinValidazione = 0
        Me.Pratica_VVF.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 200)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(258, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 291
        Me.LogicalLabel5.Text = "identificata con numero di pratica VV.F."
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 301)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(137, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 292
        Me.LogicalLabel6.Text = "Il sottoscritto, inoltre,"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(15, 350)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(295, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 293
        Me.LogicalLabel7.Text = "sotto la propria responsabilità civile e penale:"
        '
        'LogicalLabel8
        '
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 375)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 56)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 294
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel10
        '
        '
        '
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 437)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(874, 56)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 295
        Me.LogicalLabel10.Text = resources.GetString("LogicalLabel10.Text")
        Me.LogicalLabel10.WordWrap = True
        '
        'Sottoscritto_Nominativo
        '
        Me.Sottoscritto_Nominativo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoscritto_Nominativo.Border.Class = "TextBoxBorder"
        Me.Sottoscritto_Nominativo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoscritto_Nominativo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Nominativo.Location = New System.Drawing.Point(15, 513)
        Me.Sottoscritto_Nominativo.Name = "Sottoscritto_Nominativo"
        Me.Sottoscritto_Nominativo.PreventEnterBeep = True
        Me.Sottoscritto_Nominativo.Size = New System.Drawing.Size(874, 21)
        Me.Sottoscritto_Nominativo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_Nominativo.TabIndex = 17
        Me.Sottoscritto_Nominativo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_Nominativo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_Nominativo.ValoreMaxValidazione = 0
        Me.Sottoscritto_Nominativo.ValoreMinValidazione = 0
        Me.Sottoscritto_Nominativo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_Nominativo.WatermarkText = "Nominativo"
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
        Me.Sottoscritto_indirizzo.Location = New System.Drawing.Point(15, 540)
        Me.Sottoscritto_indirizzo.Name = "Sottoscritto_indirizzo"
        Me.Sottoscritto_indirizzo.PreventEnterBeep = True
        Me.Sottoscritto_indirizzo.Size = New System.Drawing.Size(295, 21)
        Me.Sottoscritto_indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_indirizzo.TabIndex = 18
        Me.Sottoscritto_indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_indirizzo.ValoreMaxValidazione = 0
        Me.Sottoscritto_indirizzo.ValoreMinValidazione = 0
        Me.Sottoscritto_indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_indirizzo.WatermarkText = "indirizzo"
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
        Me.Sottoscritto_civico.Location = New System.Drawing.Point(316, 540)
        Me.Sottoscritto_civico.Name = "Sottoscritto_civico"
        Me.Sottoscritto_civico.PreventEnterBeep = True
        Me.Sottoscritto_civico.Size = New System.Drawing.Size(87, 21)
        Me.Sottoscritto_civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_civico.TabIndex = 19
        Me.Sottoscritto_civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_civico.ValoreMaxValidazione = 0
        Me.Sottoscritto_civico.ValoreMinValidazione = 0
        Me.Sottoscritto_civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_civico.WatermarkText = "n. civico"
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
        Me.Sottoscritto_CAP.Location = New System.Drawing.Point(409, 540)
        Me.Sottoscritto_CAP.Name = "Sottoscritto_CAP"
        Me.Sottoscritto_CAP.PreventEnterBeep = True
        Me.Sottoscritto_CAP.Size = New System.Drawing.Size(87, 21)
        Me.Sottoscritto_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_CAP.TabIndex = 20
        Me.Sottoscritto_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_CAP.ValoreMaxValidazione = 0
        Me.Sottoscritto_CAP.ValoreMinValidazione = 0
        Me.Sottoscritto_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_CAP.WatermarkText = "c.a.p."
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
        Me.Sottoscritto_comune.Location = New System.Drawing.Point(502, 540)
        Me.Sottoscritto_comune.Name = "Sottoscritto_comune"
        Me.Sottoscritto_comune.PreventEnterBeep = True
        Me.Sottoscritto_comune.Size = New System.Drawing.Size(296, 21)
        Me.Sottoscritto_comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_comune.TabIndex = 21
        Me.Sottoscritto_comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_comune.ValoreMaxValidazione = 0
        Me.Sottoscritto_comune.ValoreMinValidazione = 0
        Me.Sottoscritto_comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_comune.WatermarkText = "comune"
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
        Me.Sottoscritto_provincia.Location = New System.Drawing.Point(804, 540)
        Me.Sottoscritto_provincia.Name = "Sottoscritto_provincia"
        Me.Sottoscritto_provincia.PreventEnterBeep = True
        Me.Sottoscritto_provincia.Size = New System.Drawing.Size(85, 21)
        Me.Sottoscritto_provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Sottoscritto_provincia.TabIndex = 22
        Me.Sottoscritto_provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoscritto_provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico
        Me.Sottoscritto_provincia.ValoreMaxValidazione = 0
        Me.Sottoscritto_provincia.ValoreMinValidazione = 0
        Me.Sottoscritto_provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoscritto_provincia.WatermarkText = "Provincia"
        '
        'Data_Voltura
        '
        '
        '
        '
        Me.Data_Voltura.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.Data_Voltura.Calendar.AllowMultipleSelection = False
        Me.Data_Voltura.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_Voltura.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_Voltura.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_Voltura.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_Voltura.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_Voltura.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Voltura.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_Voltura.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Voltura.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_Voltura.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_Voltura.Calendar.Iso8601CalenderFormat = False
        Me.Data_Voltura.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_Voltura.Calendar.Name = "monthCalendar"
        Me.Data_Voltura.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_Voltura.Calendar.TabIndex = 0
        Me.Data_Voltura.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_Voltura.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_Voltura.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Voltura.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Voltura.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_Voltura.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_Voltura.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_Voltura.Calendar.NoneButton.Text = "Svuota"
        Me.Data_Voltura.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_Voltura.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_Voltura.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Voltura.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Voltura.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_Voltura.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_Voltura.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_Voltura.Calendar.TodayButton.Text = "Oggi"
        Me.Data_Voltura.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_Voltura.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Voltura.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_Voltura.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_Voltura.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Voltura.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_Voltura.DropDownImage = Nothing
        Me.Data_Voltura.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_Voltura.EnableNullDate = False
        Me.Data_Voltura.FlatDropButton = True
        Me.Data_Voltura.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Voltura.ForeColor = System.Drawing.Color.Black
        Me.Data_Voltura.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Data_Voltura.Location = New System.Drawing.Point(15, 580)
        Me.Data_Voltura.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_Voltura.MinValue = New Date(CType(0, Long))
        Me.Data_Voltura.Name = "Data_Voltura"
        Me.Data_Voltura.NoneButtonVisible = False
        Me.Data_Voltura.NullString = "__ / __ / ____"
        Me.Data_Voltura.ShowCheckBox = False
        Me.Data_Voltura.Size = New System.Drawing.Size(130, 21)
        Me.Data_Voltura.Spacing = 1
        Me.Data_Voltura.TabIndex = 23
        Me.Data_Voltura.UseCurrentCulture = True
        Me.Data_Voltura.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'LogicalLabel12
        '
        '
        '
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 621)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(874, 27)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 303
        Me.LogicalLabel12.Text = resources.GetString("LogicalLabel12.Text")
        Me.LogicalLabel12.WordWrap = True
        '
        'LogicalLabel13
        '
        '
        '
        '
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(15, 6)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(874, 56)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 304
        Me.LogicalLabel13.Text = resources.GetString("LogicalLabel13.Text")
        Me.LogicalLabel13.WordWrap = True
        '
        'ctrPIN7_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.Data_Voltura)
        Me.Controls.Add(Me.Sottoscritto_provincia)
        Me.Controls.Add(Me.Sottoscritto_comune)
        Me.Controls.Add(Me.Sottoscritto_CAP)
        Me.Controls.Add(Me.Sottoscritto_civico)
        Me.Controls.Add(Me.Sottoscritto_indirizzo)
        Me.Controls.Add(Me.Sottoscritto_Nominativo)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.Pratica_VVF)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.Titolo_subentro)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.Attivita7_Categoria)
        Me.Controls.Add(Me.Attivita8_Categoria)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.Attivita4_Categoria)
        Me.Controls.Add(Me.Attivita5_Categoria)
        Me.Controls.Add(Me.Attivita6_Categoria)
        Me.Controls.Add(Me.Attivita1_Categoria)
        Me.Controls.Add(Me.Attivita2_Categoria)
        Me.Controls.Add(Me.Attivita3_Categoria)
        Me.Controls.Add(Me.Attivita_Indirizzo)
        Me.Controls.Add(Me.Attivita)
        Me.Controls.Add(Me.Attivita_telefono)
        Me.Controls.Add(Me.Attivita_Provincia)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Name = "ctrPIN7_A"
        Me.Size = New System.Drawing.Size(905, 690)
        CType(Me.Data_Voltura.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_Voltura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Attivita7_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita8_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita4_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita5_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita6_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita1_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita2_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita3_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Titolo_subentro As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Pratica_VVF As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Sottoscritto_Nominativo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoscritto_provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Data_Voltura As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
End Class
