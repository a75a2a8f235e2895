<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN2_A
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN2_A))
        Me.Categoria4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Sottoclasse4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nattivita4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Indirizzo_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nominativo_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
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
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Progetti_approvati = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.relazionetecnica = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.documentazioneTecnica = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Nprotocollo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nprotocollo2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.RTV = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Civico_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.CAP_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Comune_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Provincia_SCIA = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Data_progetto = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data_progetto2 = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        CType(Me.Data_progetto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_progetto2.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Categoria4
        '
        Me.Categoria4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria4.Border.Class = "TextBoxBorder"
        Me.Categoria4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria4.Location = New System.Drawing.Point(793, 466)
        Me.Categoria4.Name = "Categoria4"
        Me.Categoria4.PreventEnterBeep = True
        Me.Categoria4.Size = New System.Drawing.Size(96, 21)
        Me.Categoria4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Categoria4.TabIndex = 28
        Me.Categoria4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Categoria4.ValoreMaxValidazione = 0R
        Me.Categoria4.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Categoria4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria4.WatermarkText = "categoria"
        '
        'Sottoclasse4
        '
        Me.Sottoclasse4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Sottoclasse4.Border.Class = "TextBoxBorder"
        Me.Sottoclasse4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Sottoclasse4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse4.Location = New System.Drawing.Point(691, 466)
        Me.Sottoclasse4.Name = "Sottoclasse4"
        Me.Sottoclasse4.PreventEnterBeep = True
        Me.Sottoclasse4.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sottoclasse4.TabIndex = 27
        Me.Sottoclasse4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoclasse4.ValoreMaxValidazione = 0R
        Me.Sottoclasse4.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Sottoclasse4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sottoclasse4.WatermarkText = "sotto classe"
        '
        'Nattivita4
        '
        Me.Nattivita4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nattivita4.Border.Class = "TextBoxBorder"
        Me.Nattivita4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nattivita4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita4.Location = New System.Drawing.Point(589, 466)
        Me.Nattivita4.Name = "Nattivita4"
        Me.Nattivita4.PreventEnterBeep = True
        Me.Nattivita4.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nattivita4.TabIndex = 26
        Me.Nattivita4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nattivita4.ValoreMaxValidazione = 0R
        Me.Nattivita4.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Nattivita4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nattivita4.WatermarkText = "numero"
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
        Me.Attivita_CAP.Location = New System.Drawing.Point(781, 333)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(108, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_CAP.TabIndex = 13
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_CAP.ValoreMaxValidazione = 0R
        Me.Attivita_CAP.ValoreMinValidazione = 0R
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
        Me.Attivita_Civico.Location = New System.Drawing.Point(679, 333)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Civico.TabIndex = 12
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_Civico.ValoreMaxValidazione = 0R
        Me.Attivita_Civico.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'LogicalLabel8
        '
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 588)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 106)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel8.TabIndex = 82
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'Indirizzo_SCIA
        '
        Me.Indirizzo_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Indirizzo_SCIA.Border.Class = "TextBoxBorder"
        Me.Indirizzo_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Indirizzo_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Indirizzo_SCIA.Location = New System.Drawing.Point(15, 727)
        Me.Indirizzo_SCIA.Name = "Indirizzo_SCIA"
        Me.Indirizzo_SCIA.PreventEnterBeep = True
        Me.Indirizzo_SCIA.Size = New System.Drawing.Size(396, 21)
        Me.Indirizzo_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Indirizzo_SCIA.TabIndex = 30
        Me.Indirizzo_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Indirizzo_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Indirizzo_SCIA.ValoreMaxValidazione = 0R
        Me.Indirizzo_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Indirizzo_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Indirizzo_SCIA.WatermarkText = "indirizzo"
        '
        'Nominativo_SCIA
        '
        Me.Nominativo_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nominativo_SCIA.Border.Class = "TextBoxBorder"
        Me.Nominativo_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nominativo_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nominativo_SCIA.Location = New System.Drawing.Point(15, 700)
        Me.Nominativo_SCIA.Name = "Nominativo_SCIA"
        Me.Nominativo_SCIA.PreventEnterBeep = True
        Me.Nominativo_SCIA.Size = New System.Drawing.Size(876, 21)
        Me.Nominativo_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nominativo_SCIA.TabIndex = 29
        Me.Nominativo_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nominativo_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nominativo_SCIA.ValoreMaxValidazione = 0R
        Me.Nominativo_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Nominativo_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nominativo_SCIA.WatermarkText = "Nominativo"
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
        Me.Categoria3.Location = New System.Drawing.Point(793, 439)
        Me.Categoria3.Name = "Categoria3"
        Me.Categoria3.PreventEnterBeep = True
        Me.Categoria3.Size = New System.Drawing.Size(96, 21)
        Me.Categoria3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Categoria3.TabIndex = 25
        Me.Categoria3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Categoria3.ValoreMaxValidazione = 0R
        Me.Categoria3.ValoreMinValidazione = 0R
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
        Me.Sottoclasse3.Location = New System.Drawing.Point(691, 439)
        Me.Sottoclasse3.Name = "Sottoclasse3"
        Me.Sottoclasse3.PreventEnterBeep = True
        Me.Sottoclasse3.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sottoclasse3.TabIndex = 24
        Me.Sottoclasse3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoclasse3.ValoreMaxValidazione = 0R
        Me.Sottoclasse3.ValoreMinValidazione = 0R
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
        Me.Nattivita3.Location = New System.Drawing.Point(589, 439)
        Me.Nattivita3.Name = "Nattivita3"
        Me.Nattivita3.PreventEnterBeep = True
        Me.Nattivita3.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nattivita3.TabIndex = 23
        Me.Nattivita3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nattivita3.ValoreMaxValidazione = 0R
        Me.Nattivita3.ValoreMinValidazione = 0R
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
        Me.Nattivita2.Location = New System.Drawing.Point(589, 412)
        Me.Nattivita2.Name = "Nattivita2"
        Me.Nattivita2.PreventEnterBeep = True
        Me.Nattivita2.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nattivita2.TabIndex = 20
        Me.Nattivita2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nattivita2.ValoreMaxValidazione = 0R
        Me.Nattivita2.ValoreMinValidazione = 0R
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
        Me.Sottoclasse2.Location = New System.Drawing.Point(691, 412)
        Me.Sottoclasse2.Name = "Sottoclasse2"
        Me.Sottoclasse2.PreventEnterBeep = True
        Me.Sottoclasse2.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sottoclasse2.TabIndex = 21
        Me.Sottoclasse2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoclasse2.ValoreMaxValidazione = 0R
        Me.Sottoclasse2.ValoreMinValidazione = 0R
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
        Me.Categoria2.Location = New System.Drawing.Point(793, 412)
        Me.Categoria2.Name = "Categoria2"
        Me.Categoria2.PreventEnterBeep = True
        Me.Categoria2.Size = New System.Drawing.Size(96, 21)
        Me.Categoria2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Categoria2.TabIndex = 22
        Me.Categoria2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Categoria2.ValoreMaxValidazione = 0R
        Me.Categoria2.ValoreMinValidazione = 0R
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
        Me.Nattivita.Location = New System.Drawing.Point(589, 385)
        Me.Nattivita.Name = "Nattivita"
        Me.Nattivita.PreventEnterBeep = True
        Me.Nattivita.Size = New System.Drawing.Size(96, 21)
        Me.Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nattivita.TabIndex = 17
        Me.Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nattivita.ValoreMaxValidazione = 0R
        Me.Nattivita.ValoreMinValidazione = 0R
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
        Me.Sottoclasse.Location = New System.Drawing.Point(691, 385)
        Me.Sottoclasse.Name = "Sottoclasse"
        Me.Sottoclasse.PreventEnterBeep = True
        Me.Sottoclasse.Size = New System.Drawing.Size(96, 21)
        Me.Sottoclasse.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Sottoclasse.TabIndex = 18
        Me.Sottoclasse.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Sottoclasse.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Sottoclasse.ValoreMaxValidazione = 0R
        Me.Sottoclasse.ValoreMinValidazione = 0R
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
        Me.Categoria.Location = New System.Drawing.Point(793, 385)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.PreventEnterBeep = True
        Me.Categoria.Size = New System.Drawing.Size(96, 21)
        Me.Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Categoria.TabIndex = 19
        Me.Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Categoria.ValoreMaxValidazione = 0R
        Me.Categoria.ValoreMinValidazione = 0R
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
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(68, 333)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(605, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Indirizzo.TabIndex = 11
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0R
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0R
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
        Me.Attivita_Pin21.Location = New System.Drawing.Point(15, 306)
        Me.Attivita_Pin21.Name = "Attivita_Pin21"
        Me.Attivita_Pin21.PreventEnterBeep = True
        Me.Attivita_Pin21.Size = New System.Drawing.Size(874, 21)
        Me.Attivita_Pin21.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Pin21.TabIndex = 7
        Me.Attivita_Pin21.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Pin21.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_Pin21.ValoreMaxValidazione = 0R
        Me.Attivita_Pin21.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Attivita_Pin21.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Pin21.WatermarkText = "tipo di attività  (albergo, scuola, etc.) – in caso di SCIA parziale indicare i ri" & _
            "ferimenti pertinenti¹"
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
        Me.Attivita_telefono.Location = New System.Drawing.Point(617, 360)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(272, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_telefono.TabIndex = 16
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_telefono.ValoreMaxValidazione = 0R
        Me.Attivita_telefono.ValoreMinValidazione = 0R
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
        Me.Attivita_Provincia.Location = New System.Drawing.Point(515, 360)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Provincia.TabIndex = 15
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_Provincia.ValoreMaxValidazione = 0R
        Me.Attivita_Provincia.ValoreMinValidazione = 0R
        '
        '
        '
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
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 387)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(523, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel3.TabIndex = 52
        Me.LogicalLabel3.Text = "La/e attività oggetto della Segnalazione sono individuate² ai n./sotto classe/ cat" & _
            ".:"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 331)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel2.TabIndex = 49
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
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 281)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(549, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel1.TabIndex = 48
        Me.LogicalLabel1.Text = "l’inizio, in conformità alla normativa antincendio vigente, dell’esercizio dell’at" & _
            "tività di "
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
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 360)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(494, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Attivita_Comune.TabIndex = 14
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Attivita_Comune.ValoreMaxValidazione = 0R
        Me.Attivita_Comune.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
        '
        'Label1
        '
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 231)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(874, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "S E G N A L A"
        Me.Label1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel9
        '
        '
        '
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 256)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(874, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel9.TabIndex = 83
        Me.LogicalLabel9.Text = "ai sensi dell’art. 4 del DPR 01/08/2011 n. 151 "
        Me.LogicalLabel9.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Progetti_approvati
        '
        Me.Progetti_approvati.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Progetti_approvati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progetti_approvati.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Progetti_approvati.ForeColor = System.Drawing.Color.Black
        Me.Progetti_approvati.Location = New System.Drawing.Point(15, 99)
        Me.Progetti_approvati.Name = "Progetti_approvati"
        Me.Progetti_approvati.Size = New System.Drawing.Size(524, 23)
        Me.Progetti_approvati.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Progetti_approvati.TabIndex = 0
        Me.Progetti_approvati.Text = "ai progetti approvati dal Comando VV.F.  (solo per attività di cat B e C) "
        '
        'relazionetecnica
        '
        Me.relazionetecnica.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.relazionetecnica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.relazionetecnica.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.relazionetecnica.ForeColor = System.Drawing.Color.Black
        Me.relazionetecnica.Location = New System.Drawing.Point(15, 149)
        Me.relazionetecnica.Name = "relazionetecnica"
        Me.relazionetecnica.Size = New System.Drawing.Size(874, 24)
        Me.relazionetecnica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.relazionetecnica.TabIndex = 5
        Me.relazionetecnica.Text = "alla documentazione tecnica di progetto di cui alla asseverazione allegata (per a" & _
            "ttività di cat. A ) "
        '
        'documentazioneTecnica
        '
        Me.documentazioneTecnica.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.documentazioneTecnica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.documentazioneTecnica.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.documentazioneTecnica.ForeColor = System.Drawing.Color.Black
        Me.documentazioneTecnica.Location = New System.Drawing.Point(15, 179)
        Me.documentazioneTecnica.Name = "documentazioneTecnica"
        Me.documentazioneTecnica.Size = New System.Drawing.Size(874, 42)
        Me.documentazioneTecnica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.documentazioneTecnica.TabIndex = 6
        Me.documentazioneTecnica.Text = resources.GetString("documentazioneTecnica.Text")
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(556, 99)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel4.TabIndex = 87
        Me.LogicalLabel4.Text = "in data"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(739, 99)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel5.TabIndex = 88
        Me.LogicalLabel5.Text = "prot. n."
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
        Me.Nprotocollo.Location = New System.Drawing.Point(793, 97)
        Me.Nprotocollo.Name = "Nprotocollo"
        Me.Nprotocollo.PreventEnterBeep = True
        Me.Nprotocollo.Size = New System.Drawing.Size(96, 21)
        Me.Nprotocollo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nprotocollo.TabIndex = 2
        Me.Nprotocollo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nprotocollo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nprotocollo.ValoreMaxValidazione = 0R
        Me.Nprotocollo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Nprotocollo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.Nprotocollo2.Location = New System.Drawing.Point(793, 122)
        Me.Nprotocollo2.Name = "Nprotocollo2"
        Me.Nprotocollo2.PreventEnterBeep = True
        Me.Nprotocollo2.Size = New System.Drawing.Size(96, 21)
        Me.Nprotocollo2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Nprotocollo2.TabIndex = 4
        Me.Nprotocollo2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Nprotocollo2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Nprotocollo2.ValoreMaxValidazione = 0R
        Me.Nprotocollo2.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Nprotocollo2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(739, 124)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(48, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel6.TabIndex = 92
        Me.LogicalLabel6.Text = "prot. n."
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(556, 124)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel7.TabIndex = 91
        Me.LogicalLabel7.Text = "in data"
        '
        'LogicalLabel10
        '
        '
        '
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 34)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(864, 59)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel10.TabIndex = 95
        Me.LogicalLabel10.Text = resources.GetString("LogicalLabel10.Text")
        Me.LogicalLabel10.WordWrap = True
        '
        'LogicalLabel11
        '
        '
        '
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 5)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(864, 23)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel11.TabIndex = 96
        Me.LogicalLabel11.Text = "responsabile dell’attività sotto specificata, "
        Me.LogicalLabel11.WordWrap = True
        '
        'RTV
        '
        Me.RTV.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.RTV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RTV.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.RTV.ForeColor = System.Drawing.Color.Black
        Me.RTV.Location = New System.Drawing.Point(15, 754)
        Me.RTV.Name = "RTV"
        Me.RTV.Size = New System.Drawing.Size(872, 56)
        Me.RTV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RTV.TabIndex = 97
        Me.RTV.Text = resources.GetString("RTV.Text")
        '
        'LogicalLabel12
        '
        '
        '
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 499)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(874, 83)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel12.TabIndex = 98
        Me.LogicalLabel12.Text = resources.GetString("LogicalLabel12.Text")
        Me.LogicalLabel12.WordWrap = True
        '
        'Civico_SCIA
        '
        Me.Civico_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Civico_SCIA.Border.Class = "TextBoxBorder"
        Me.Civico_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Civico_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Civico_SCIA.Location = New System.Drawing.Point(417, 727)
        Me.Civico_SCIA.Name = "Civico_SCIA"
        Me.Civico_SCIA.PreventEnterBeep = True
        Me.Civico_SCIA.Size = New System.Drawing.Size(70, 21)
        Me.Civico_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Civico_SCIA.TabIndex = 31
        Me.Civico_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Civico_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Civico_SCIA.ValoreMaxValidazione = 0R
        Me.Civico_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Civico_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Civico_SCIA.WatermarkText = "n. civico"
        '
        'CAP_SCIA
        '
        Me.CAP_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.CAP_SCIA.Border.Class = "TextBoxBorder"
        Me.CAP_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CAP_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CAP_SCIA.Location = New System.Drawing.Point(493, 727)
        Me.CAP_SCIA.Name = "CAP_SCIA"
        Me.CAP_SCIA.PreventEnterBeep = True
        Me.CAP_SCIA.Size = New System.Drawing.Size(77, 21)
        Me.CAP_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.CAP_SCIA.TabIndex = 32
        Me.CAP_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.CAP_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.CAP_SCIA.ValoreMaxValidazione = 0R
        Me.CAP_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.CAP_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CAP_SCIA.WatermarkText = "c.a.p."
        '
        'Comune_SCIA
        '
        Me.Comune_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Comune_SCIA.Border.Class = "TextBoxBorder"
        Me.Comune_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Comune_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Comune_SCIA.Location = New System.Drawing.Point(579, 727)
        Me.Comune_SCIA.Name = "Comune_SCIA"
        Me.Comune_SCIA.PreventEnterBeep = True
        Me.Comune_SCIA.Size = New System.Drawing.Size(239, 21)
        Me.Comune_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Comune_SCIA.TabIndex = 33
        Me.Comune_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Comune_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Comune_SCIA.ValoreMaxValidazione = 0R
        Me.Comune_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Comune_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Comune_SCIA.WatermarkText = "comune"
        '
        'Provincia_SCIA
        '
        Me.Provincia_SCIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Provincia_SCIA.Border.Class = "TextBoxBorder"
        Me.Provincia_SCIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Provincia_SCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Provincia_SCIA.Location = New System.Drawing.Point(824, 727)
        Me.Provincia_SCIA.Name = "Provincia_SCIA"
        Me.Provincia_SCIA.PreventEnterBeep = True
        Me.Provincia_SCIA.Size = New System.Drawing.Size(67, 21)
        Me.Provincia_SCIA.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Provincia_SCIA.TabIndex = 34
        Me.Provincia_SCIA.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Provincia_SCIA.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Provincia_SCIA.ValoreMaxValidazione = 0R
        Me.Provincia_SCIA.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Provincia_SCIA.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Provincia_SCIA.WatermarkText = "provincia "
        '
        'Data_progetto
        '
        Me.Data_progetto.BorderColor = System.Drawing.Color.Silver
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
        Me.Data_progetto.Location = New System.Drawing.Point(609, 97)
        Me.Data_progetto.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_progetto.MinValue = New Date(0)
        Me.Data_progetto.Name = "Data_progetto"
        Me.Data_progetto.NoneButtonVisible = False
        Me.Data_progetto.NullString = "__ / __ / ____"
        Me.Data_progetto.ShowCheckBox = False
        Me.Data_progetto.Size = New System.Drawing.Size(96, 21)
        Me.Data_progetto.Spacing = 1
        Me.Data_progetto.TabIndex = 99
        Me.Data_progetto.UseCurrentCulture = True
        Me.Data_progetto.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data_progetto2
        '
        Me.Data_progetto2.BorderColor = System.Drawing.Color.Silver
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
        Me.Data_progetto2.Location = New System.Drawing.Point(609, 122)
        Me.Data_progetto2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_progetto2.MinValue = New Date(0)
        Me.Data_progetto2.Name = "Data_progetto2"
        Me.Data_progetto2.NoneButtonVisible = False
        Me.Data_progetto2.NullString = "__ / __ / ____"
        Me.Data_progetto2.ShowCheckBox = False
        Me.Data_progetto2.Size = New System.Drawing.Size(96, 21)
        Me.Data_progetto2.Spacing = 1
        Me.Data_progetto2.TabIndex = 101
        Me.Data_progetto2.UseCurrentCulture = True
        Me.Data_progetto2.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrPIN2_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data_progetto2)
        Me.Controls.Add(Me.Data_progetto)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.RTV)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.Nprotocollo2)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.Nprotocollo)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.documentazioneTecnica)
        Me.Controls.Add(Me.relazionetecnica)
        Me.Controls.Add(Me.Progetti_approvati)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Categoria4)
        Me.Controls.Add(Me.Sottoclasse4)
        Me.Controls.Add(Me.Nattivita4)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Provincia_SCIA)
        Me.Controls.Add(Me.Comune_SCIA)
        Me.Controls.Add(Me.CAP_SCIA)
        Me.Controls.Add(Me.Civico_SCIA)
        Me.Controls.Add(Me.Indirizzo_SCIA)
        Me.Controls.Add(Me.Nominativo_SCIA)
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
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrPIN2_A"
        Me.Size = New System.Drawing.Size(905, 819)
        CType(Me.Data_progetto.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto2.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_progetto2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Categoria4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Indirizzo_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nominativo_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Sottoclasse As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Pin21 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progetti_approvati As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents relazionetecnica As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents documentazioneTecnica As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Nprotocollo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nprotocollo2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents RTV As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Civico_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents CAP_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Comune_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Provincia_SCIA As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Data_progetto As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data_progetto2 As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker

End Class
