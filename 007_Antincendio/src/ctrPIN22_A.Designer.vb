<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN22_A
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN22_A))
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Pagine_Certificazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Tavole_Certificazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.N_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Elemento_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Resistenza_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Descrizione_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Metodo_sperimentale = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Metodo_tabellare = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Metodo_analitico = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Allegato_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegato2_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegato3_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegato4_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Allegato4bis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegato3bis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegato2bis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Allegatobis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel19 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Metodobis_analitico = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Metodobis_tabellare = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Metodobis_sperimentale = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Descrizionebis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Resistenzabis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Elementobis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Nbis_Fuoco = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel20 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel22 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_CERT_REI = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.LogicalLabel23 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        CType(Me.Data_CERT_REI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_CERT_REI.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(874, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "CERTIFICA LA RESISTENZA AL FUOCO"
        Me.Label1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 32)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(876, 88)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 83
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(66, 126)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(823, 103)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 84
        Me.LogicalLabel1.Text = "- numero e posizione<br/>- geometria<br/>- materiali costitutivi<br/>- condizioni d" &
    "i incendio<br/>- condizioni di carico e di vincolo<br/>- caratteristiche e modalità" &
    " di posa di eventuali protettivi."
        Me.LogicalLabel1.WordWrap = True
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 242)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(286, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 85
        Me.LogicalLabel3.Text = "La presente certificazione è composta da n."
        '
        'Pagine_Certificazione
        '
        Me.Pagine_Certificazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Pagine_Certificazione.Border.Class = "TextBoxBorder"
        Me.Pagine_Certificazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Pagine_Certificazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Pagine_Certificazione.Location = New System.Drawing.Point(307, 242)
        Me.Pagine_Certificazione.Name = "Pagine_Certificazione"
        Me.Pagine_Certificazione.PreventEnterBeep = True
        Me.Pagine_Certificazione.Size = New System.Drawing.Size(96, 21)
        Me.Pagine_Certificazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Pagine_Certificazione.TabIndex = 0
        Me.Pagine_Certificazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Pagine_Certificazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Pagine_Certificazione.ValoreMaxValidazione = 0.0R
        Me.Pagine_Certificazione.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Pagine_Certificazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(409, 242)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(104, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 87
        Me.LogicalLabel2.Text = "pagine e da n. "
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 267)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(780, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 88
        Me.LogicalLabel4.Text = "siglate dal sottoscritto, nelle quali è indicata la specifica posizione di tutti gl" &
    "i elementi identificati nelle successive tabelle."
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(609, 244)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(184, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 89
        Me.LogicalLabel5.Text = "tavole grafiche riepilogative,"
        '
        'Tavole_Certificazione
        '
        Me.Tavole_Certificazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Tavole_Certificazione.Border.Class = "TextBoxBorder"
        Me.Tavole_Certificazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tavole_Certificazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Tavole_Certificazione.Location = New System.Drawing.Point(507, 242)
        Me.Tavole_Certificazione.Name = "Tavole_Certificazione"
        Me.Tavole_Certificazione.PreventEnterBeep = True
        Me.Tavole_Certificazione.Size = New System.Drawing.Size(96, 21)
        Me.Tavole_Certificazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Tavole_Certificazione.TabIndex = 1
        Me.Tavole_Certificazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Tavole_Certificazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Tavole_Certificazione.ValoreMaxValidazione = 0.0R
        Me.Tavole_Certificazione.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Tavole_Certificazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 326)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(874, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 92
        Me.LogicalLabel6.Text = "TABELLA DEGLI ELEMENTI CERTIFICATI AI FINI DELLA RESISTENZA AL FUOCO"
        Me.LogicalLabel6.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'N_Fuoco
        '
        Me.N_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.N_Fuoco.Border.Class = "TextBoxBorder"
        Me.N_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.N_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.N_Fuoco.Location = New System.Drawing.Point(218, 353)
        Me.N_Fuoco.Name = "N_Fuoco"
        Me.N_Fuoco.PreventEnterBeep = True
        Me.N_Fuoco.Size = New System.Drawing.Size(96, 21)
        Me.N_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.N_Fuoco.TabIndex = 3
        Me.N_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.N_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.N_Fuoco.ValoreMaxValidazione = 0.0R
        Me.N_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.N_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Elemento_Fuoco
        '
        Me.Elemento_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Elemento_Fuoco.Border.Class = "TextBoxBorder"
        Me.Elemento_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Elemento_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Elemento_Fuoco.Location = New System.Drawing.Point(15, 430)
        Me.Elemento_Fuoco.Name = "Elemento_Fuoco"
        Me.Elemento_Fuoco.PreventEnterBeep = True
        Me.Elemento_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Elemento_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Elemento_Fuoco.TabIndex = 5
        Me.Elemento_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Elemento_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Elemento_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Elemento_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Elemento_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Resistenza_Fuoco
        '
        Me.Resistenza_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Resistenza_Fuoco.Border.Class = "TextBoxBorder"
        Me.Resistenza_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Resistenza_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Resistenza_Fuoco.Location = New System.Drawing.Point(218, 380)
        Me.Resistenza_Fuoco.Name = "Resistenza_Fuoco"
        Me.Resistenza_Fuoco.PreventEnterBeep = True
        Me.Resistenza_Fuoco.Size = New System.Drawing.Size(96, 21)
        Me.Resistenza_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Resistenza_Fuoco.TabIndex = 4
        Me.Resistenza_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Resistenza_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Resistenza_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Resistenza_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Resistenza_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Descrizione_Fuoco
        '
        Me.Descrizione_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Descrizione_Fuoco.Border.Class = "TextBoxBorder"
        Me.Descrizione_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Fuoco.Location = New System.Drawing.Point(15, 482)
        Me.Descrizione_Fuoco.Multiline = True
        Me.Descrizione_Fuoco.Name = "Descrizione_Fuoco"
        Me.Descrizione_Fuoco.PreventEnterBeep = True
        Me.Descrizione_Fuoco.Size = New System.Drawing.Size(874, 82)
        Me.Descrizione_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Descrizione_Fuoco.TabIndex = 6
        Me.Descrizione_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Descrizione_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Descrizione_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Descrizione_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Descrizione_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Metodo_sperimentale
        '
        Me.Metodo_sperimentale.BackColor = System.Drawing.Color.White
        Me.Metodo_sperimentale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodo_sperimentale.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodo_sperimentale.ForeColor = System.Drawing.Color.Black
        Me.Metodo_sperimentale.Location = New System.Drawing.Point(17, 595)
        Me.Metodo_sperimentale.Name = "Metodo_sperimentale"
        Me.Metodo_sperimentale.Size = New System.Drawing.Size(176, 23)
        Me.Metodo_sperimentale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodo_sperimentale.TabIndex = 7
        Me.Metodo_sperimentale.Text = "metodo sperimentale"
        '
        'Metodo_tabellare
        '
        Me.Metodo_tabellare.BackColor = System.Drawing.Color.White
        Me.Metodo_tabellare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodo_tabellare.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodo_tabellare.ForeColor = System.Drawing.Color.Black
        Me.Metodo_tabellare.Location = New System.Drawing.Point(218, 595)
        Me.Metodo_tabellare.Name = "Metodo_tabellare"
        Me.Metodo_tabellare.Size = New System.Drawing.Size(307, 23)
        Me.Metodo_tabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodo_tabellare.TabIndex = 8
        Me.Metodo_tabellare.Text = "metodo tabellare (da D.M. 16/2/2007)"
        '
        'Metodo_analitico
        '
        Me.Metodo_analitico.BackColor = System.Drawing.Color.White
        Me.Metodo_analitico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodo_analitico.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodo_analitico.ForeColor = System.Drawing.Color.Black
        Me.Metodo_analitico.Location = New System.Drawing.Point(531, 595)
        Me.Metodo_analitico.Name = "Metodo_analitico"
        Me.Metodo_analitico.Size = New System.Drawing.Size(165, 23)
        Me.Metodo_analitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodo_analitico.TabIndex = 9
        Me.Metodo_analitico.Text = "metodo analitico"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(17, 624)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(107, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 100
        Me.LogicalLabel7.Text = "Elenco allegati³:"
        '
        'Allegato_Fuoco
        '
        Me.Allegato_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato_Fuoco.Location = New System.Drawing.Point(158, 624)
        Me.Allegato_Fuoco.Name = "Allegato_Fuoco"
        Me.Allegato_Fuoco.PreventEnterBeep = True
        Me.Allegato_Fuoco.Size = New System.Drawing.Size(731, 21)
        Me.Allegato_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato_Fuoco.TabIndex = 10
        Me.Allegato_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegato2_Fuoco
        '
        Me.Allegato2_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato2_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato2_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato2_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato2_Fuoco.Location = New System.Drawing.Point(15, 651)
        Me.Allegato2_Fuoco.Name = "Allegato2_Fuoco"
        Me.Allegato2_Fuoco.PreventEnterBeep = True
        Me.Allegato2_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato2_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato2_Fuoco.TabIndex = 11
        Me.Allegato2_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato2_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato2_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato2_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato2_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegato3_Fuoco
        '
        Me.Allegato3_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato3_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato3_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato3_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato3_Fuoco.Location = New System.Drawing.Point(15, 678)
        Me.Allegato3_Fuoco.Name = "Allegato3_Fuoco"
        Me.Allegato3_Fuoco.PreventEnterBeep = True
        Me.Allegato3_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato3_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato3_Fuoco.TabIndex = 12
        Me.Allegato3_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato3_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato3_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato3_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato3_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegato4_Fuoco
        '
        Me.Allegato4_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato4_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato4_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato4_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato4_Fuoco.Location = New System.Drawing.Point(15, 705)
        Me.Allegato4_Fuoco.Name = "Allegato4_Fuoco"
        Me.Allegato4_Fuoco.PreventEnterBeep = True
        Me.Allegato4_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato4_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato4_Fuoco.TabIndex = 13
        Me.Allegato4_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato4_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato4_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato4_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato4_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 353)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(137, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 105
        Me.LogicalLabel9.Text = "numero identificativo"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 405)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(201, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 106
        Me.LogicalLabel10.Text = "elemento tipo e sua posizione¹"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 380)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(186, 19)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 107
        Me.LogicalLabel11.Text = "classe di resistenza al fuoco"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 457)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(258, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 108
        Me.LogicalLabel12.Text = "sintetica descrizione dell’elemento tipo²"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(15, 570)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(180, 19)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 109
        Me.LogicalLabel13.Text = "tipo di valutazione condotta"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(15, 962)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(180, 19)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel14.TabIndex = 126
        Me.LogicalLabel14.Text = "tipo di valutazione condotta"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(15, 849)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(253, 19)
        Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel15.TabIndex = 125
        Me.LogicalLabel15.Text = "sintetica descrizione dell’elemento tipo"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel16.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel16.Location = New System.Drawing.Point(15, 772)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(186, 19)
        Me.LogicalLabel16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel16.TabIndex = 124
        Me.LogicalLabel16.Text = "classe di resistenza al fuoco"
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        Me.LogicalLabel17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel17.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel17.Location = New System.Drawing.Point(15, 797)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(197, 19)
        Me.LogicalLabel17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel17.TabIndex = 123
        Me.LogicalLabel17.Text = "elemento tipo e sua posizione"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        Me.LogicalLabel18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel18.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel18.Location = New System.Drawing.Point(15, 745)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(137, 19)
        Me.LogicalLabel18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel18.TabIndex = 122
        Me.LogicalLabel18.Text = "numero identificativo"
        '
        'Allegato4bis_Fuoco
        '
        Me.Allegato4bis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato4bis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato4bis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato4bis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato4bis_Fuoco.Location = New System.Drawing.Point(15, 1097)
        Me.Allegato4bis_Fuoco.Name = "Allegato4bis_Fuoco"
        Me.Allegato4bis_Fuoco.PreventEnterBeep = True
        Me.Allegato4bis_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato4bis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato4bis_Fuoco.TabIndex = 24
        Me.Allegato4bis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato4bis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato4bis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato4bis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato4bis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegato3bis_Fuoco
        '
        Me.Allegato3bis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato3bis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato3bis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato3bis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato3bis_Fuoco.Location = New System.Drawing.Point(15, 1070)
        Me.Allegato3bis_Fuoco.Name = "Allegato3bis_Fuoco"
        Me.Allegato3bis_Fuoco.PreventEnterBeep = True
        Me.Allegato3bis_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato3bis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato3bis_Fuoco.TabIndex = 23
        Me.Allegato3bis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato3bis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato3bis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato3bis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato3bis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegato2bis_Fuoco
        '
        Me.Allegato2bis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegato2bis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegato2bis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegato2bis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegato2bis_Fuoco.Location = New System.Drawing.Point(15, 1043)
        Me.Allegato2bis_Fuoco.Name = "Allegato2bis_Fuoco"
        Me.Allegato2bis_Fuoco.PreventEnterBeep = True
        Me.Allegato2bis_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Allegato2bis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegato2bis_Fuoco.TabIndex = 22
        Me.Allegato2bis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegato2bis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegato2bis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegato2bis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegato2bis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Allegatobis_Fuoco
        '
        Me.Allegatobis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Allegatobis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Allegatobis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Allegatobis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Allegatobis_Fuoco.Location = New System.Drawing.Point(158, 1016)
        Me.Allegatobis_Fuoco.Name = "Allegatobis_Fuoco"
        Me.Allegatobis_Fuoco.PreventEnterBeep = True
        Me.Allegatobis_Fuoco.Size = New System.Drawing.Size(731, 21)
        Me.Allegatobis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Allegatobis_Fuoco.TabIndex = 21
        Me.Allegatobis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Allegatobis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Allegatobis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Allegatobis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Allegatobis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.AutoSize = True
        Me.LogicalLabel19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel19.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel19.Location = New System.Drawing.Point(17, 1016)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(102, 19)
        Me.LogicalLabel19.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel19.TabIndex = 117
        Me.LogicalLabel19.Text = "Elenco allegati:"
        '
        'Metodobis_analitico
        '
        Me.Metodobis_analitico.BackColor = System.Drawing.Color.White
        Me.Metodobis_analitico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodobis_analitico.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodobis_analitico.ForeColor = System.Drawing.Color.Black
        Me.Metodobis_analitico.Location = New System.Drawing.Point(531, 987)
        Me.Metodobis_analitico.Name = "Metodobis_analitico"
        Me.Metodobis_analitico.Size = New System.Drawing.Size(165, 23)
        Me.Metodobis_analitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodobis_analitico.TabIndex = 20
        Me.Metodobis_analitico.Text = "metodo analitico"
        '
        'Metodobis_tabellare
        '
        Me.Metodobis_tabellare.BackColor = System.Drawing.Color.White
        Me.Metodobis_tabellare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodobis_tabellare.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodobis_tabellare.ForeColor = System.Drawing.Color.Black
        Me.Metodobis_tabellare.Location = New System.Drawing.Point(218, 987)
        Me.Metodobis_tabellare.Name = "Metodobis_tabellare"
        Me.Metodobis_tabellare.Size = New System.Drawing.Size(295, 23)
        Me.Metodobis_tabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodobis_tabellare.TabIndex = 19
        Me.Metodobis_tabellare.Text = "metodo tabellare (da D.M. 16/2/2007)"
        '
        'Metodobis_sperimentale
        '
        Me.Metodobis_sperimentale.BackColor = System.Drawing.Color.White
        Me.Metodobis_sperimentale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Metodobis_sperimentale.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Metodobis_sperimentale.ForeColor = System.Drawing.Color.Black
        Me.Metodobis_sperimentale.Location = New System.Drawing.Point(17, 987)
        Me.Metodobis_sperimentale.Name = "Metodobis_sperimentale"
        Me.Metodobis_sperimentale.Size = New System.Drawing.Size(176, 23)
        Me.Metodobis_sperimentale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Metodobis_sperimentale.TabIndex = 18
        Me.Metodobis_sperimentale.Text = "metodo sperimentale"
        '
        'Descrizionebis_Fuoco
        '
        Me.Descrizionebis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Descrizionebis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Descrizionebis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizionebis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizionebis_Fuoco.Location = New System.Drawing.Point(15, 874)
        Me.Descrizionebis_Fuoco.Multiline = True
        Me.Descrizionebis_Fuoco.Name = "Descrizionebis_Fuoco"
        Me.Descrizionebis_Fuoco.PreventEnterBeep = True
        Me.Descrizionebis_Fuoco.Size = New System.Drawing.Size(874, 82)
        Me.Descrizionebis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Descrizionebis_Fuoco.TabIndex = 17
        Me.Descrizionebis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Descrizionebis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Descrizionebis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Descrizionebis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Descrizionebis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Resistenzabis_Fuoco
        '
        Me.Resistenzabis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Resistenzabis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Resistenzabis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Resistenzabis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Resistenzabis_Fuoco.Location = New System.Drawing.Point(218, 772)
        Me.Resistenzabis_Fuoco.Name = "Resistenzabis_Fuoco"
        Me.Resistenzabis_Fuoco.PreventEnterBeep = True
        Me.Resistenzabis_Fuoco.Size = New System.Drawing.Size(96, 21)
        Me.Resistenzabis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Resistenzabis_Fuoco.TabIndex = 15
        Me.Resistenzabis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Resistenzabis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Resistenzabis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Resistenzabis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Resistenzabis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Elementobis_Fuoco
        '
        Me.Elementobis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Elementobis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Elementobis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Elementobis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Elementobis_Fuoco.Location = New System.Drawing.Point(15, 822)
        Me.Elementobis_Fuoco.Name = "Elementobis_Fuoco"
        Me.Elementobis_Fuoco.PreventEnterBeep = True
        Me.Elementobis_Fuoco.Size = New System.Drawing.Size(874, 21)
        Me.Elementobis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Elementobis_Fuoco.TabIndex = 16
        Me.Elementobis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Elementobis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Elementobis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Elementobis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Elementobis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Nbis_Fuoco
        '
        Me.Nbis_Fuoco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Nbis_Fuoco.Border.Class = "TextBoxBorder"
        Me.Nbis_Fuoco.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Nbis_Fuoco.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Nbis_Fuoco.Location = New System.Drawing.Point(218, 745)
        Me.Nbis_Fuoco.Name = "Nbis_Fuoco"
        Me.Nbis_Fuoco.PreventEnterBeep = True
        Me.Nbis_Fuoco.Size = New System.Drawing.Size(96, 21)
        Me.Nbis_Fuoco.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Non_Definito
        Me.Nbis_Fuoco.TabIndex = 14
        Me.Nbis_Fuoco.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Non_Definito
        Me.Nbis_Fuoco.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Standard
        Me.Nbis_Fuoco.ValoreMaxValidazione = 0.0R
        Me.Nbis_Fuoco.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Nbis_Fuoco.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel20.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel20.Location = New System.Drawing.Point(13, 1124)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(876, 39)
        Me.LogicalLabel20.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel20.TabIndex = 127
        Me.LogicalLabel20.Text = resources.GetString("LogicalLabel20.Text")
        Me.LogicalLabel20.WordWrap = True
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel21.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel21.Location = New System.Drawing.Point(13, 1168)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(876, 15)
        Me.LogicalLabel21.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel21.TabIndex = 128
        Me.LogicalLabel21.Text = "2 La descrizione dell’elemento tipo deve almeno riportare le dimensioni significat" &
    "ive, i materiali componenti, lo schema statico (se elemento strutturale) e i sis" &
    "temi protettivi se presenti. "
        Me.LogicalLabel21.WordWrap = True
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel22.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel22.Location = New System.Drawing.Point(13, 1190)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(876, 51)
        Me.LogicalLabel22.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel22.TabIndex = 129
        Me.LogicalLabel22.Text = resources.GetString("LogicalLabel22.Text")
        Me.LogicalLabel22.WordWrap = True
        '
        'Data_CERT_REI
        '
        Me.Data_CERT_REI.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.Data_CERT_REI.Calendar.AllowMultipleSelection = False
        Me.Data_CERT_REI.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_CERT_REI.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_CERT_REI.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_CERT_REI.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_CERT_REI.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_REI.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_CERT_REI.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_REI.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_CERT_REI.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_CERT_REI.Calendar.Iso8601CalenderFormat = False
        Me.Data_CERT_REI.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_CERT_REI.Calendar.Name = "monthCalendar"
        Me.Data_CERT_REI.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_CERT_REI.Calendar.TabIndex = 0
        Me.Data_CERT_REI.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_CERT_REI.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_CERT_REI.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_REI.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_CERT_REI.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_CERT_REI.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_CERT_REI.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_CERT_REI.Calendar.NoneButton.Text = "Svuota"
        Me.Data_CERT_REI.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_CERT_REI.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_CERT_REI.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_REI.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_CERT_REI.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_CERT_REI.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_CERT_REI.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_CERT_REI.Calendar.TodayButton.Text = "Oggi"
        Me.Data_CERT_REI.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_CERT_REI.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_REI.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_CERT_REI.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_CERT_REI.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_REI.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_CERT_REI.DropDownImage = Nothing
        Me.Data_CERT_REI.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_CERT_REI.EnableNullDate = False
        Me.Data_CERT_REI.FlatDropButton = True
        Me.Data_CERT_REI.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_REI.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_REI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_CERT_REI.Location = New System.Drawing.Point(54, 292)
        Me.Data_CERT_REI.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_CERT_REI.MinValue = New Date(CType(0, Long))
        Me.Data_CERT_REI.Name = "Data_CERT_REI"
        Me.Data_CERT_REI.NoneButtonVisible = False
        Me.Data_CERT_REI.NullString = "__ / __ / ____"
        Me.Data_CERT_REI.ShowCheckBox = False
        Me.Data_CERT_REI.Size = New System.Drawing.Size(94, 21)
        Me.Data_CERT_REI.Spacing = 1
        Me.Data_CERT_REI.TabIndex = 130
        Me.Data_CERT_REI.UseCurrentCulture = True
        Me.Data_CERT_REI.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'LogicalLabel23
        '
        Me.LogicalLabel23.AutoSize = True
        Me.LogicalLabel23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel23.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel23.Location = New System.Drawing.Point(15, 292)
        Me.LogicalLabel23.Name = "LogicalLabel23"
        Me.LogicalLabel23.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel23.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel23.TabIndex = 131
        Me.LogicalLabel23.Text = "Data"
        '
        'ctrPIN22_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data_CERT_REI)
        Me.Controls.Add(Me.LogicalLabel23)
        Me.Controls.Add(Me.LogicalLabel22)
        Me.Controls.Add(Me.LogicalLabel21)
        Me.Controls.Add(Me.LogicalLabel20)
        Me.Controls.Add(Me.LogicalLabel14)
        Me.Controls.Add(Me.LogicalLabel15)
        Me.Controls.Add(Me.LogicalLabel16)
        Me.Controls.Add(Me.LogicalLabel17)
        Me.Controls.Add(Me.LogicalLabel18)
        Me.Controls.Add(Me.Allegato4bis_Fuoco)
        Me.Controls.Add(Me.Allegato3bis_Fuoco)
        Me.Controls.Add(Me.Allegato2bis_Fuoco)
        Me.Controls.Add(Me.Allegatobis_Fuoco)
        Me.Controls.Add(Me.LogicalLabel19)
        Me.Controls.Add(Me.Metodobis_analitico)
        Me.Controls.Add(Me.Metodobis_tabellare)
        Me.Controls.Add(Me.Metodobis_sperimentale)
        Me.Controls.Add(Me.Descrizionebis_Fuoco)
        Me.Controls.Add(Me.Resistenzabis_Fuoco)
        Me.Controls.Add(Me.Elementobis_Fuoco)
        Me.Controls.Add(Me.Nbis_Fuoco)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.Allegato4_Fuoco)
        Me.Controls.Add(Me.Allegato3_Fuoco)
        Me.Controls.Add(Me.Allegato2_Fuoco)
        Me.Controls.Add(Me.Allegato_Fuoco)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.Metodo_analitico)
        Me.Controls.Add(Me.Metodo_tabellare)
        Me.Controls.Add(Me.Metodo_sperimentale)
        Me.Controls.Add(Me.Descrizione_Fuoco)
        Me.Controls.Add(Me.Resistenza_Fuoco)
        Me.Controls.Add(Me.Elemento_Fuoco)
        Me.Controls.Add(Me.N_Fuoco)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.Tavole_Certificazione)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Pagine_Certificazione)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrPIN22_A"
        Me.Size = New System.Drawing.Size(905, 1250)
        CType(Me.Data_CERT_REI.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_CERT_REI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Pagine_Certificazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Tavole_Certificazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents N_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Elemento_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Resistenza_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Descrizione_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Metodo_sperimentale As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Metodo_tabellare As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Metodo_analitico As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Allegato_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegato2_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegato3_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegato4_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel17 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Allegato4bis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegato3bis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegato2bis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Allegatobis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel19 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Metodobis_analitico As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Metodobis_tabellare As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Metodobis_sperimentale As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Descrizionebis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Resistenzabis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Elementobis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Nbis_Fuoco As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel20 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel21 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel22 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_CERT_REI As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents LogicalLabel23 As LOGICAL_ControlliBase.Controlli.LogicalLabel
End Class
