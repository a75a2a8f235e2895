<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN31_A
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN31_A))
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Estinzione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Estinzione_controllo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Descrizione_Controllo_fumo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Controllofumo = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Descrizione_Rivelazione_fumo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Rivelazione_fumo = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Descrizione_Segnalazione_antincendio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Segnalazione_allarme = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Descrizione_Altro = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Altro_impianto = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Prod1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Prod2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Prod3 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Prod4 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Prodotti1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Prodotti2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Prodotti3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Prodotti4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Firma_Respattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Firma2_Respattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_asseverazione_31 = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data_PresSCIA = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data2_PresSCIA = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.Data_Sopralluogo = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        CType(Me.Data_asseverazione_31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_asseverazione_31.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_PresSCIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_PresSCIA.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data2_PresSCIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data2_PresSCIA.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_Sopralluogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_Sopralluogo.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 299)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(874, 23)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 96
        Me.LogicalLabel1.Text = "A-IMPIANTO/I FINALIZZATO/I ALLA PROTEZIONE ATTIVA ANTINCENDIO²:" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.LogicalLabel1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 214)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(136, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 144
        Me.LogicalLabel2.Text = "ha effettuato in data:"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 239)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(874, 54)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 157
        Me.LogicalLabel3.Text = resources.GetString("LogicalLabel3.Text")
        Me.LogicalLabel3.WordWrap = True
        '
        'Estinzione
        '
        Me.Estinzione.BackColor = System.Drawing.Color.White
        Me.Estinzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Estinzione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Estinzione.ForeColor = System.Drawing.Color.Black
        Me.Estinzione.Location = New System.Drawing.Point(15, 328)
        Me.Estinzione.Name = "Estinzione"
        Me.Estinzione.Size = New System.Drawing.Size(874, 24)
        Me.Estinzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Estinzione.TabIndex = 12
        Me.Estinzione.Text = "ESTINZIONE O CONTROLLO INCENDI/ESPLOSIONI, DI TIPO AUTOMATICO E MANUALE, DELLA SEG" & _
            "UENTE TIPOLOGIA :"
        '
        'Estinzione_controllo
        '
        '
        '
        '
        Me.Estinzione_controllo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Estinzione_controllo.Border.Class = "TextBoxBorder"
        Me.Estinzione_controllo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Estinzione_controllo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Estinzione_controllo.Location = New System.Drawing.Point(34, 358)
        Me.Estinzione_controllo.Name = "Estinzione_controllo"
        Me.Estinzione_controllo.PreventEnterBeep = True
        Me.Estinzione_controllo.Size = New System.Drawing.Size(855, 21)
        Me.Estinzione_controllo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Estinzione_controllo.TabIndex = 13
        Me.Estinzione_controllo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Estinzione_controllo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Estinzione_controllo.ValoreMaxValidazione = 0
        Me.Estinzione_controllo.ValoreMinValidazione = 0
        Me.Estinzione_controllo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Descrizione_Controllo_fumo
        '
        '
        '
        '
        Me.Descrizione_Controllo_fumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Descrizione_Controllo_fumo.Border.Class = "TextBoxBorder"
        Me.Descrizione_Controllo_fumo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Controllo_fumo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Controllo_fumo.Location = New System.Drawing.Point(34, 415)
        Me.Descrizione_Controllo_fumo.Name = "Descrizione_Controllo_fumo"
        Me.Descrizione_Controllo_fumo.PreventEnterBeep = True
        Me.Descrizione_Controllo_fumo.Size = New System.Drawing.Size(855, 21)
        Me.Descrizione_Controllo_fumo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Descrizione_Controllo_fumo.TabIndex = 15
        Me.Descrizione_Controllo_fumo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Descrizione_Controllo_fumo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Descrizione_Controllo_fumo.ValoreMaxValidazione = 0
        Me.Descrizione_Controllo_fumo.ValoreMinValidazione = 0
        Me.Descrizione_Controllo_fumo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Controllofumo
        '
        Me.Controllofumo.BackColor = System.Drawing.Color.White
        Me.Controllofumo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Controllofumo.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Controllofumo.ForeColor = System.Drawing.Color.Black
        Me.Controllofumo.Location = New System.Drawing.Point(15, 385)
        Me.Controllofumo.Name = "Controllofumo"
        Me.Controllofumo.Size = New System.Drawing.Size(874, 24)
        Me.Controllofumo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Controllofumo.TabIndex = 14
        Me.Controllofumo.Text = "CONTROLLO DEL FUMO E DEL CALORE, DELLA SEGUENTE TIPOLOGIA:"
        '
        'Descrizione_Rivelazione_fumo
        '
        '
        '
        '
        Me.Descrizione_Rivelazione_fumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Descrizione_Rivelazione_fumo.Border.Class = "TextBoxBorder"
        Me.Descrizione_Rivelazione_fumo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Rivelazione_fumo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Rivelazione_fumo.Location = New System.Drawing.Point(34, 472)
        Me.Descrizione_Rivelazione_fumo.Name = "Descrizione_Rivelazione_fumo"
        Me.Descrizione_Rivelazione_fumo.PreventEnterBeep = True
        Me.Descrizione_Rivelazione_fumo.Size = New System.Drawing.Size(855, 21)
        Me.Descrizione_Rivelazione_fumo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Descrizione_Rivelazione_fumo.TabIndex = 17
        Me.Descrizione_Rivelazione_fumo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Descrizione_Rivelazione_fumo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Descrizione_Rivelazione_fumo.ValoreMaxValidazione = 0
        Me.Descrizione_Rivelazione_fumo.ValoreMinValidazione = 0
        Me.Descrizione_Rivelazione_fumo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Rivelazione_fumo
        '
        Me.Rivelazione_fumo.BackColor = System.Drawing.Color.White
        Me.Rivelazione_fumo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Rivelazione_fumo.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Rivelazione_fumo.ForeColor = System.Drawing.Color.Black
        Me.Rivelazione_fumo.Location = New System.Drawing.Point(15, 442)
        Me.Rivelazione_fumo.Name = "Rivelazione_fumo"
        Me.Rivelazione_fumo.Size = New System.Drawing.Size(874, 24)
        Me.Rivelazione_fumo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Rivelazione_fumo.TabIndex = 16
        Me.Rivelazione_fumo.Text = "RIVELAZIONE DI FUMO, CALORE, GAS,INCENDIO, DELLA SEGUENTE TIPOLOGIA:"
        '
        'Descrizione_Segnalazione_antincendio
        '
        '
        '
        '
        Me.Descrizione_Segnalazione_antincendio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Descrizione_Segnalazione_antincendio.Border.Class = "TextBoxBorder"
        Me.Descrizione_Segnalazione_antincendio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Segnalazione_antincendio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Segnalazione_antincendio.Location = New System.Drawing.Point(34, 529)
        Me.Descrizione_Segnalazione_antincendio.Name = "Descrizione_Segnalazione_antincendio"
        Me.Descrizione_Segnalazione_antincendio.PreventEnterBeep = True
        Me.Descrizione_Segnalazione_antincendio.Size = New System.Drawing.Size(855, 21)
        Me.Descrizione_Segnalazione_antincendio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Descrizione_Segnalazione_antincendio.TabIndex = 19
        Me.Descrizione_Segnalazione_antincendio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Descrizione_Segnalazione_antincendio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Descrizione_Segnalazione_antincendio.ValoreMaxValidazione = 0
        Me.Descrizione_Segnalazione_antincendio.ValoreMinValidazione = 0
        Me.Descrizione_Segnalazione_antincendio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Segnalazione_allarme
        '
        Me.Segnalazione_allarme.BackColor = System.Drawing.Color.White
        Me.Segnalazione_allarme.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Segnalazione_allarme.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Segnalazione_allarme.ForeColor = System.Drawing.Color.Black
        Me.Segnalazione_allarme.Location = New System.Drawing.Point(15, 499)
        Me.Segnalazione_allarme.Name = "Segnalazione_allarme"
        Me.Segnalazione_allarme.Size = New System.Drawing.Size(874, 24)
        Me.Segnalazione_allarme.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Segnalazione_allarme.TabIndex = 18
        Me.Segnalazione_allarme.Text = "SEGNALAZIONE E ALLARME INCENDIO, DELLA SEGUENTE TIPOLOGIA:"
        '
        'Descrizione_Altro
        '
        '
        '
        '
        Me.Descrizione_Altro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Descrizione_Altro.Border.Class = "TextBoxBorder"
        Me.Descrizione_Altro.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Altro.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Altro.Location = New System.Drawing.Point(34, 586)
        Me.Descrizione_Altro.Name = "Descrizione_Altro"
        Me.Descrizione_Altro.PreventEnterBeep = True
        Me.Descrizione_Altro.Size = New System.Drawing.Size(855, 21)
        Me.Descrizione_Altro.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Descrizione_Altro.TabIndex = 21
        Me.Descrizione_Altro.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Descrizione_Altro.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Descrizione_Altro.ValoreMaxValidazione = 0
        Me.Descrizione_Altro.ValoreMinValidazione = 0
        Me.Descrizione_Altro.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Altro_impianto
        '
        Me.Altro_impianto.BackColor = System.Drawing.Color.White
        Me.Altro_impianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Altro_impianto.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Altro_impianto.ForeColor = System.Drawing.Color.Black
        Me.Altro_impianto.Location = New System.Drawing.Point(15, 556)
        Me.Altro_impianto.Name = "Altro_impianto"
        Me.Altro_impianto.Size = New System.Drawing.Size(874, 24)
        Me.Altro_impianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Altro_impianto.TabIndex = 20
        Me.Altro_impianto.Text = "ALTRO, SPECIFICARE:"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 625)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(874, 43)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 169
        Me.LogicalLabel5.Text = "B- PRODOTTI E SISTEMI PER LA PROTEZIONE PASSIVA DI CUI AL DM 16.2.2007, PUNTO A.3 " & _
            "DELL’ALLEGATO," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """Prodotti e sistemi per la protezione di parti o element" & _
            "i portanti delle opere di costruzione"""
        Me.LogicalLabel5.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel5.WordWrap = True
        '
        'Prod1
        '
        Me.Prod1.BackColor = System.Drawing.Color.White
        Me.Prod1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prod1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prod1.ForeColor = System.Drawing.Color.Black
        Me.Prod1.Location = New System.Drawing.Point(15, 674)
        Me.Prod1.Name = "Prod1"
        Me.Prod1.Size = New System.Drawing.Size(20, 24)
        Me.Prod1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Prod1.TabIndex = 22
        '
        'Prod2
        '
        Me.Prod2.BackColor = System.Drawing.Color.White
        Me.Prod2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prod2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prod2.ForeColor = System.Drawing.Color.Black
        Me.Prod2.Location = New System.Drawing.Point(15, 704)
        Me.Prod2.Name = "Prod2"
        Me.Prod2.Size = New System.Drawing.Size(20, 24)
        Me.Prod2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Prod2.TabIndex = 24
        '
        'Prod3
        '
        Me.Prod3.BackColor = System.Drawing.Color.White
        Me.Prod3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prod3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prod3.ForeColor = System.Drawing.Color.Black
        Me.Prod3.Location = New System.Drawing.Point(15, 734)
        Me.Prod3.Name = "Prod3"
        Me.Prod3.Size = New System.Drawing.Size(20, 24)
        Me.Prod3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Prod3.TabIndex = 26
        '
        'Prod4
        '
        Me.Prod4.BackColor = System.Drawing.Color.White
        Me.Prod4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prod4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prod4.ForeColor = System.Drawing.Color.Black
        Me.Prod4.Location = New System.Drawing.Point(15, 764)
        Me.Prod4.Name = "Prod4"
        Me.Prod4.Size = New System.Drawing.Size(20, 24)
        Me.Prod4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Prod4.TabIndex = 28
        '
        'Prodotti1
        '
        '
        '
        '
        Me.Prodotti1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Prodotti1.Border.Class = "TextBoxBorder"
        Me.Prodotti1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prodotti1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prodotti1.Location = New System.Drawing.Point(34, 674)
        Me.Prodotti1.Name = "Prodotti1"
        Me.Prodotti1.PreventEnterBeep = True
        Me.Prodotti1.Size = New System.Drawing.Size(855, 21)
        Me.Prodotti1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Prodotti1.TabIndex = 23
        Me.Prodotti1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Prodotti1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Prodotti1.ValoreMaxValidazione = 0
        Me.Prodotti1.ValoreMinValidazione = 0
        Me.Prodotti1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Prodotti2
        '
        '
        '
        '
        Me.Prodotti2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Prodotti2.Border.Class = "TextBoxBorder"
        Me.Prodotti2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prodotti2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prodotti2.Location = New System.Drawing.Point(34, 704)
        Me.Prodotti2.Name = "Prodotti2"
        Me.Prodotti2.PreventEnterBeep = True
        Me.Prodotti2.Size = New System.Drawing.Size(855, 21)
        Me.Prodotti2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Prodotti2.TabIndex = 25
        Me.Prodotti2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Prodotti2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Prodotti2.ValoreMaxValidazione = 0
        Me.Prodotti2.ValoreMinValidazione = 0
        Me.Prodotti2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Prodotti3
        '
        '
        '
        '
        Me.Prodotti3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Prodotti3.Border.Class = "TextBoxBorder"
        Me.Prodotti3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prodotti3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prodotti3.Location = New System.Drawing.Point(34, 734)
        Me.Prodotti3.Name = "Prodotti3"
        Me.Prodotti3.PreventEnterBeep = True
        Me.Prodotti3.Size = New System.Drawing.Size(855, 21)
        Me.Prodotti3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Prodotti3.TabIndex = 27
        Me.Prodotti3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Prodotti3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Prodotti3.ValoreMaxValidazione = 0
        Me.Prodotti3.ValoreMinValidazione = 0
        Me.Prodotti3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Prodotti4
        '
        '
        '
        '
        Me.Prodotti4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Prodotti4.Border.Class = "TextBoxBorder"
        Me.Prodotti4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prodotti4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Prodotti4.Location = New System.Drawing.Point(34, 764)
        Me.Prodotti4.Name = "Prodotti4"
        Me.Prodotti4.PreventEnterBeep = True
        Me.Prodotti4.Size = New System.Drawing.Size(855, 21)
        Me.Prodotti4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Prodotti4.TabIndex = 29
        Me.Prodotti4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Prodotti4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Prodotti4.ValoreMaxValidazione = 0
        Me.Prodotti4.ValoreMinValidazione = 0
        Me.Prodotti4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 794)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(874, 20)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 178
        Me.LogicalLabel6.Text = "Visti i risultati dei controlli e delle verifiche effettuate, il sottoscritto"
        Me.LogicalLabel6.WordWrap = True
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(15, 820)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(874, 23)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 179
        Me.LogicalLabel7.Text = "ASSEVERA"
        Me.LogicalLabel7.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 849)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 37)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 180
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 892)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(874, 54)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 181
        Me.LogicalLabel9.Text = resources.GetString("LogicalLabel9.Text")
        Me.LogicalLabel9.WordWrap = True
        '
        'Attivita_CAP
        '
        '
        '
        '
        Me.Attivita_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_CAP.Border.Class = "TextBoxBorder"
        Me.Attivita_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.Location = New System.Drawing.Point(783, 55)
        Me.Attivita_CAP.Name = "Attivita_CAP"
        Me.Attivita_CAP.PreventEnterBeep = True
        Me.Attivita_CAP.Size = New System.Drawing.Size(106, 21)
        Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_CAP.TabIndex = 3
        Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_CAP.ValoreMaxValidazione = 0
        Me.Attivita_CAP.ValoreMinValidazione = 0
        Me.Attivita_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_CAP.WatermarkText = "c.a.p. "
        '
        'Attivita_Civico
        '
        '
        '
        '
        Me.Attivita_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Civico.Border.Class = "TextBoxBorder"
        Me.Attivita_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.Location = New System.Drawing.Point(681, 55)
        Me.Attivita_Civico.Name = "Attivita_Civico"
        Me.Attivita_Civico.PreventEnterBeep = True
        Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_Civico.TabIndex = 2
        Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_Civico.ValoreMaxValidazione = 0
        Me.Attivita_Civico.ValoreMinValidazione = 0
        Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Civico.WatermarkText = "n. civico"
        '
        'Attivita_Indirizzo
        '
        '
        '
        '
        Me.Attivita_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Attivita_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.Location = New System.Drawing.Point(70, 55)
        Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
        Me.Attivita_Indirizzo.PreventEnterBeep = True
        Me.Attivita_Indirizzo.Size = New System.Drawing.Size(605, 21)
        Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_Indirizzo.TabIndex = 1
        Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_Indirizzo.ValoreMaxValidazione = 0
        Me.Attivita_Indirizzo.ValoreMinValidazione = 0
        Me.Attivita_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Indirizzo.WatermarkText = "indirizzo"
        '
        'Attivita
        '
        '
        '
        '
        Me.Attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita.Border.Class = "TextBoxBorder"
        Me.Attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.Location = New System.Drawing.Point(15, 28)
        Me.Attivita.Name = "Attivita"
        Me.Attivita.PreventEnterBeep = True
        Me.Attivita.Size = New System.Drawing.Size(874, 21)
        Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita.TabIndex = 0
        Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita.ValoreMaxValidazione = 0
        Me.Attivita.ValoreMinValidazione = 0
        Me.Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita.WatermarkText = "tipo di attività  (albergo, scuola, centrale termica, etc.) "
        '
        'Attivita_telefono
        '
        '
        '
        '
        Me.Attivita_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_telefono.Border.Class = "TextBoxBorder"
        Me.Attivita_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.Location = New System.Drawing.Point(619, 82)
        Me.Attivita_telefono.Name = "Attivita_telefono"
        Me.Attivita_telefono.PreventEnterBeep = True
        Me.Attivita_telefono.Size = New System.Drawing.Size(270, 21)
        Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_telefono.TabIndex = 6
        Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_telefono.ValoreMaxValidazione = 0
        Me.Attivita_telefono.ValoreMinValidazione = 0
        Me.Attivita_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_telefono.WatermarkText = "telefono "
        '
        'Attivita_Provincia
        '
        '
        '
        '
        Me.Attivita_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Provincia.Border.Class = "TextBoxBorder"
        Me.Attivita_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.Location = New System.Drawing.Point(517, 82)
        Me.Attivita_Provincia.Name = "Attivita_Provincia"
        Me.Attivita_Provincia.PreventEnterBeep = True
        Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
        Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_Provincia.TabIndex = 5
        Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_Provincia.ValoreMaxValidazione = 0
        Me.Attivita_Provincia.ValoreMinValidazione = 0
        Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Provincia.WatermarkText = "provincia "
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 55)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(49, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 190
        Me.LogicalLabel10.Text = "sita in "
        '
        'Attivita_Comune
        '
        '
        '
        '
        Me.Attivita_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Attivita_Comune.Border.Class = "TextBoxBorder"
        Me.Attivita_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Attivita_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.Location = New System.Drawing.Point(15, 82)
        Me.Attivita_Comune.Name = "Attivita_Comune"
        Me.Attivita_Comune.PreventEnterBeep = True
        Me.Attivita_Comune.Size = New System.Drawing.Size(496, 21)
        Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Attivita_Comune.TabIndex = 4
        Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Attivita_Comune.ValoreMaxValidazione = 0
        Me.Attivita_Comune.ValoreMinValidazione = 0
        Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Attivita_Comune.WatermarkText = "comune "
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 3)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(554, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 192
        Me.LogicalLabel12.Text = "a seguito dell’incarico conferitogli dal responsabile dell’attività di seguito spe" & _
            "cificata: "
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 109)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(874, 39)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 193
        Me.LogicalLabel11.Text = "soggetta ai controlli dei Vigili del Fuoco ai sensi dell’allegato I del DPR 151/2" & _
            "011, in relazione alla quale è/sono stata/e presentata/e  la/e SCIA¹: "
        Me.LogicalLabel11.WordWrap = True
        '
        'Firma_Respattivita
        '
        '
        '
        '
        Me.Firma_Respattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Firma_Respattivita.Border.Class = "TextBoxBorder"
        Me.Firma_Respattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Firma_Respattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Firma_Respattivita.Location = New System.Drawing.Point(151, 154)
        Me.Firma_Respattivita.Name = "Firma_Respattivita"
        Me.Firma_Respattivita.PreventEnterBeep = True
        Me.Firma_Respattivita.Size = New System.Drawing.Size(738, 21)
        Me.Firma_Respattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Firma_Respattivita.TabIndex = 8
        Me.Firma_Respattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Firma_Respattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Firma_Respattivita.ValoreMaxValidazione = 0
        Me.Firma_Respattivita.ValoreMinValidazione = 0
        Me.Firma_Respattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Firma_Respattivita.WatermarkText = "Inserire il nominativo del Responsabile dell’Attività"
        '
        'Firma2_Respattivita
        '
        '
        '
        '
        Me.Firma2_Respattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Firma2_Respattivita.Border.Class = "TextBoxBorder"
        Me.Firma2_Respattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Firma2_Respattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Firma2_Respattivita.Location = New System.Drawing.Point(151, 180)
        Me.Firma2_Respattivita.Name = "Firma2_Respattivita"
        Me.Firma2_Respattivita.PreventEnterBeep = True
        Me.Firma2_Respattivita.Size = New System.Drawing.Size(738, 21)
        Me.Firma2_Respattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testo
        Me.Firma2_Respattivita.TabIndex = 10
        Me.Firma2_Respattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ConVirgola_due_cifre_interezza
        Me.Firma2_Respattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutti
        Me.Firma2_Respattivita.ValoreMaxValidazione = 0
        Me.Firma2_Respattivita.ValoreMinValidazione = 0
        Me.Firma2_Respattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Firma2_Respattivita.WatermarkText = "Inserire il nominativo del Responsabile dell’Attività"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(15, 1002)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(869, 24)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 194
        Me.LogicalLabel13.Text = "1 - e/o autorizzazione antincendio per le attività di cui all’art.11, commi 5 e 6," & _
            " del DPR 01/08/2011 n.151." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2 - con esclusione delle attrezzature mobili di est" & _
            "inzione."
        Me.LogicalLabel13.WordWrap = True
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 952)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 196
        Me.LogicalLabel4.Text = "Data"
        '
        'Data_asseverazione_31
        '
        Me.Data_asseverazione_31.BorderColor = System.Drawing.Color.Silver
        Me.Data_asseverazione_31.Calendar.AllowMultipleSelection = False
        Me.Data_asseverazione_31.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_asseverazione_31.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_asseverazione_31.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_asseverazione_31.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_asseverazione_31.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_asseverazione_31.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_asseverazione_31.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_asseverazione_31.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_asseverazione_31.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_asseverazione_31.Calendar.Iso8601CalenderFormat = False
        Me.Data_asseverazione_31.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_asseverazione_31.Calendar.Name = "monthCalendar"
        Me.Data_asseverazione_31.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_asseverazione_31.Calendar.TabIndex = 0
        Me.Data_asseverazione_31.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_asseverazione_31.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data_asseverazione_31.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_asseverazione_31.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_asseverazione_31.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_asseverazione_31.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_asseverazione_31.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_asseverazione_31.Calendar.NoneButton.Text = "Svuota"
        Me.Data_asseverazione_31.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_asseverazione_31.Calendar.NoneButton.Visible = False
        Me.Data_asseverazione_31.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_asseverazione_31.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_asseverazione_31.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_asseverazione_31.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_asseverazione_31.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_asseverazione_31.Calendar.TodayButton.Text = "Oggi"
        Me.Data_asseverazione_31.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_asseverazione_31.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_asseverazione_31.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_asseverazione_31.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_asseverazione_31.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_asseverazione_31.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_asseverazione_31.DropDownImage = Nothing
        Me.Data_asseverazione_31.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_asseverazione_31.EnableNullDate = False
        Me.Data_asseverazione_31.FlatDropButton = True
        Me.Data_asseverazione_31.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_asseverazione_31.ForeColor = System.Drawing.Color.Black
        Me.Data_asseverazione_31.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_asseverazione_31.Location = New System.Drawing.Point(71, 952)
        Me.Data_asseverazione_31.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_asseverazione_31.MinValue = New Date(CType(0, Long))
        Me.Data_asseverazione_31.Name = "Data_asseverazione_31"
        Me.Data_asseverazione_31.NoneButtonVisible = False
        Me.Data_asseverazione_31.NullString = "__ / __ / ____"
        Me.Data_asseverazione_31.ShowCheckBox = False
        Me.Data_asseverazione_31.Size = New System.Drawing.Size(94, 21)
        Me.Data_asseverazione_31.Spacing = 1
        Me.Data_asseverazione_31.TabIndex = 195
        Me.Data_asseverazione_31.UseCurrentCulture = True
        Me.Data_asseverazione_31.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data_PresSCIA
        '
        Me.Data_PresSCIA.BorderColor = System.Drawing.Color.Silver
        Me.Data_PresSCIA.Calendar.AllowMultipleSelection = False
        Me.Data_PresSCIA.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_PresSCIA.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_PresSCIA.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_PresSCIA.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_PresSCIA.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_PresSCIA.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_PresSCIA.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_PresSCIA.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_PresSCIA.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_PresSCIA.Calendar.Iso8601CalenderFormat = False
        Me.Data_PresSCIA.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_PresSCIA.Calendar.Name = "monthCalendar"
        Me.Data_PresSCIA.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_PresSCIA.Calendar.TabIndex = 0
        Me.Data_PresSCIA.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_PresSCIA.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data_PresSCIA.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_PresSCIA.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_PresSCIA.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_PresSCIA.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_PresSCIA.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_PresSCIA.Calendar.NoneButton.Text = "Svuota"
        Me.Data_PresSCIA.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_PresSCIA.Calendar.NoneButton.Visible = False
        Me.Data_PresSCIA.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_PresSCIA.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_PresSCIA.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_PresSCIA.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_PresSCIA.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_PresSCIA.Calendar.TodayButton.Text = "Oggi"
        Me.Data_PresSCIA.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_PresSCIA.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_PresSCIA.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_PresSCIA.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_PresSCIA.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_PresSCIA.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_PresSCIA.DropDownImage = Nothing
        Me.Data_PresSCIA.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_PresSCIA.EnableNullDate = False
        Me.Data_PresSCIA.FlatDropButton = True
        Me.Data_PresSCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_PresSCIA.ForeColor = System.Drawing.Color.Black
        Me.Data_PresSCIA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_PresSCIA.Location = New System.Drawing.Point(15, 154)
        Me.Data_PresSCIA.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_PresSCIA.MinValue = New Date(CType(0, Long))
        Me.Data_PresSCIA.Name = "Data_PresSCIA"
        Me.Data_PresSCIA.NoneButtonVisible = False
        Me.Data_PresSCIA.NullString = "__ / __ / ____"
        Me.Data_PresSCIA.ShowCheckBox = False
        Me.Data_PresSCIA.Size = New System.Drawing.Size(130, 21)
        Me.Data_PresSCIA.Spacing = 1
        Me.Data_PresSCIA.TabIndex = 197
        Me.Data_PresSCIA.UseCurrentCulture = True
        Me.Data_PresSCIA.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data2_PresSCIA
        '
        Me.Data2_PresSCIA.BorderColor = System.Drawing.Color.Silver
        Me.Data2_PresSCIA.Calendar.AllowMultipleSelection = False
        Me.Data2_PresSCIA.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data2_PresSCIA.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data2_PresSCIA.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data2_PresSCIA.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data2_PresSCIA.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_PresSCIA.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data2_PresSCIA.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_PresSCIA.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data2_PresSCIA.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data2_PresSCIA.Calendar.Iso8601CalenderFormat = False
        Me.Data2_PresSCIA.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data2_PresSCIA.Calendar.Name = "monthCalendar"
        Me.Data2_PresSCIA.Calendar.SelectedDates = New Date(-1) {}
        Me.Data2_PresSCIA.Calendar.TabIndex = 0
        Me.Data2_PresSCIA.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data2_PresSCIA.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data2_PresSCIA.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_PresSCIA.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data2_PresSCIA.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Calendar.NoneButton.IsBackStageButton = False
        Me.Data2_PresSCIA.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data2_PresSCIA.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data2_PresSCIA.Calendar.NoneButton.Text = "Svuota"
        Me.Data2_PresSCIA.Calendar.NoneButton.UseVisualStyle = False
        Me.Data2_PresSCIA.Calendar.NoneButton.Visible = False
        Me.Data2_PresSCIA.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_PresSCIA.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data2_PresSCIA.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Calendar.TodayButton.IsBackStageButton = False
        Me.Data2_PresSCIA.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data2_PresSCIA.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data2_PresSCIA.Calendar.TodayButton.Text = "Oggi"
        Me.Data2_PresSCIA.Calendar.TodayButton.UseVisualStyle = False
        Me.Data2_PresSCIA.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_PresSCIA.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data2_PresSCIA.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data2_PresSCIA.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data2_PresSCIA.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data2_PresSCIA.DropDownImage = Nothing
        Me.Data2_PresSCIA.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data2_PresSCIA.EnableNullDate = False
        Me.Data2_PresSCIA.FlatDropButton = True
        Me.Data2_PresSCIA.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data2_PresSCIA.ForeColor = System.Drawing.Color.Black
        Me.Data2_PresSCIA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data2_PresSCIA.Location = New System.Drawing.Point(15, 180)
        Me.Data2_PresSCIA.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data2_PresSCIA.MinValue = New Date(CType(0, Long))
        Me.Data2_PresSCIA.Name = "Data2_PresSCIA"
        Me.Data2_PresSCIA.NoneButtonVisible = False
        Me.Data2_PresSCIA.NullString = "__ / __ / ____"
        Me.Data2_PresSCIA.ShowCheckBox = False
        Me.Data2_PresSCIA.Size = New System.Drawing.Size(130, 21)
        Me.Data2_PresSCIA.Spacing = 1
        Me.Data2_PresSCIA.TabIndex = 198
        Me.Data2_PresSCIA.UseCurrentCulture = True
        Me.Data2_PresSCIA.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'Data_Sopralluogo
        '
        Me.Data_Sopralluogo.BorderColor = System.Drawing.Color.Silver
        Me.Data_Sopralluogo.Calendar.AllowMultipleSelection = False
        Me.Data_Sopralluogo.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_Sopralluogo.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_Sopralluogo.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_Sopralluogo.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_Sopralluogo.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Sopralluogo.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_Sopralluogo.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Sopralluogo.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_Sopralluogo.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_Sopralluogo.Calendar.Iso8601CalenderFormat = False
        Me.Data_Sopralluogo.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_Sopralluogo.Calendar.Name = "monthCalendar"
        Me.Data_Sopralluogo.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_Sopralluogo.Calendar.TabIndex = 0
        Me.Data_Sopralluogo.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_Sopralluogo.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data_Sopralluogo.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Sopralluogo.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Sopralluogo.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_Sopralluogo.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_Sopralluogo.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_Sopralluogo.Calendar.NoneButton.Text = "Svuota"
        Me.Data_Sopralluogo.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_Sopralluogo.Calendar.NoneButton.Visible = False
        Me.Data_Sopralluogo.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Sopralluogo.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Sopralluogo.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_Sopralluogo.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_Sopralluogo.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_Sopralluogo.Calendar.TodayButton.Text = "Oggi"
        Me.Data_Sopralluogo.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_Sopralluogo.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Sopralluogo.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_Sopralluogo.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_Sopralluogo.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Sopralluogo.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_Sopralluogo.DropDownImage = Nothing
        Me.Data_Sopralluogo.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_Sopralluogo.EnableNullDate = False
        Me.Data_Sopralluogo.FlatDropButton = True
        Me.Data_Sopralluogo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Sopralluogo.ForeColor = System.Drawing.Color.Black
        Me.Data_Sopralluogo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_Sopralluogo.Location = New System.Drawing.Point(157, 212)
        Me.Data_Sopralluogo.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_Sopralluogo.MinValue = New Date(CType(0, Long))
        Me.Data_Sopralluogo.Name = "Data_Sopralluogo"
        Me.Data_Sopralluogo.NoneButtonVisible = False
        Me.Data_Sopralluogo.NullString = "__ / __ / ____"
        Me.Data_Sopralluogo.ShowCheckBox = False
        Me.Data_Sopralluogo.Size = New System.Drawing.Size(130, 21)
        Me.Data_Sopralluogo.Spacing = 1
        Me.Data_Sopralluogo.TabIndex = 199
        Me.Data_Sopralluogo.UseCurrentCulture = True
        Me.Data_Sopralluogo.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrPIN31_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data2_PresSCIA)
        Me.Controls.Add(Me.Data_PresSCIA)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.Data_asseverazione_31)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.Firma2_Respattivita)
        Me.Controls.Add(Me.Firma_Respattivita)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.Attivita_CAP)
        Me.Controls.Add(Me.Attivita_Civico)
        Me.Controls.Add(Me.Attivita_Indirizzo)
        Me.Controls.Add(Me.Attivita)
        Me.Controls.Add(Me.Attivita_telefono)
        Me.Controls.Add(Me.Attivita_Provincia)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.Attivita_Comune)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.Prodotti4)
        Me.Controls.Add(Me.Prodotti3)
        Me.Controls.Add(Me.Prodotti2)
        Me.Controls.Add(Me.Prodotti1)
        Me.Controls.Add(Me.Prod4)
        Me.Controls.Add(Me.Prod3)
        Me.Controls.Add(Me.Prod2)
        Me.Controls.Add(Me.Prod1)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.Descrizione_Altro)
        Me.Controls.Add(Me.Altro_impianto)
        Me.Controls.Add(Me.Descrizione_Segnalazione_antincendio)
        Me.Controls.Add(Me.Segnalazione_allarme)
        Me.Controls.Add(Me.Descrizione_Rivelazione_fumo)
        Me.Controls.Add(Me.Rivelazione_fumo)
        Me.Controls.Add(Me.Descrizione_Controllo_fumo)
        Me.Controls.Add(Me.Controllofumo)
        Me.Controls.Add(Me.Estinzione_controllo)
        Me.Controls.Add(Me.Estinzione)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Data_Sopralluogo)
        Me.Name = "ctrPIN31_A"
        Me.Size = New System.Drawing.Size(905, 1035)
        CType(Me.Data_asseverazione_31.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_asseverazione_31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_PresSCIA.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_PresSCIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data2_PresSCIA.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data2_PresSCIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_Sopralluogo.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_Sopralluogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Estinzione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Estinzione_controllo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Descrizione_Controllo_fumo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Controllofumo As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Descrizione_Rivelazione_fumo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Rivelazione_fumo As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Descrizione_Segnalazione_antincendio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Segnalazione_allarme As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Descrizione_Altro As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Altro_impianto As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Prod1 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Prod2 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Prod3 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Prod4 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Prodotti1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Prodotti2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Prodotti3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Prodotti4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Firma_Respattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Firma2_Respattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_asseverazione_31 As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data_PresSCIA As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data2_PresSCIA As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents Data_Sopralluogo As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker

End Class
