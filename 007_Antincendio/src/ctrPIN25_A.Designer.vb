<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN25_A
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN25_A))
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.CERT1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT3 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT4 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT5 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT6 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT7 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT8 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.CERT9 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Denominazione_Impianto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Descrizione_Impianto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Disposizioni = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Norme = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Disposizioni_testo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.Disposizioni_UNI = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_CERT_IMP = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        CType(Me.Data_CERT_IMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_CERT_IMP.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogicalLabel1
        '
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 3)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(874, 59)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 95
        Me.LogicalLabel1.Text = "RELATIVAMENTE ALL’ IMPIANTO, RILEVANTE AI FINI DELLA SICUREZZA ANTINCENDIO, APPART" & _
            "ENENTE ALLA SOTTO INDICATA TIPOLOGIA (selezionare una sola tipologia (1)):"
        Me.LogicalLabel1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LogicalLabel1.WordWrap = True
        '
        'CERT1
        '
        Me.CERT1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT1.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT1.ForeColor = System.Drawing.Color.Black
        Me.CERT1.Location = New System.Drawing.Point(15, 68)
        Me.CERT1.Name = "CERT1"
        Me.CERT1.Size = New System.Drawing.Size(434, 42)
        Me.CERT1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT1.TabIndex = 96
        Me.CERT1.Text = "impianto di produzione, trasporto, distribuzione ed utilizzazione DELL’ENERGIA EL" & _
            "ETTRICA;"
        '
        'CERT2
        '
        Me.CERT2.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT2.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT2.ForeColor = System.Drawing.Color.Black
        Me.CERT2.Location = New System.Drawing.Point(15, 116)
        Me.CERT2.Name = "CERT2"
        Me.CERT2.Size = New System.Drawing.Size(434, 24)
        Me.CERT2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT2.TabIndex = 97
        Me.CERT2.Text = "impianto protezione contro le SCARICHE ATMOSFERICHE;"
        '
        'CERT3
        '
        Me.CERT3.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT3.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT3.ForeColor = System.Drawing.Color.Black
        Me.CERT3.Location = New System.Drawing.Point(15, 146)
        Me.CERT3.Name = "CERT3"
        Me.CERT3.Size = New System.Drawing.Size(434, 90)
        Me.CERT3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT3.TabIndex = 98
        Me.CERT3.Text = resources.GetString("CERT3.Text")
        '
        'CERT4
        '
        Me.CERT4.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT4.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT4.ForeColor = System.Drawing.Color.Black
        Me.CERT4.Location = New System.Drawing.Point(15, 242)
        Me.CERT4.Name = "CERT4"
        Me.CERT4.Size = New System.Drawing.Size(434, 74)
        Me.CERT4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT4.TabIndex = 99
        Me.CERT4.Text = resources.GetString("CERT4.Text")
        '
        'CERT5
        '
        Me.CERT5.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT5.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT5.ForeColor = System.Drawing.Color.Black
        Me.CERT5.Location = New System.Drawing.Point(455, 68)
        Me.CERT5.Name = "CERT5"
        Me.CERT5.Size = New System.Drawing.Size(434, 72)
        Me.CERT5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT5.TabIndex = 100
        Me.CERT5.Text = "impianto di RISCALDAMENTO, CLIMATIZZAZIONE, CONDIZIONAMENTO E  REFRIGERAZIONE, co" & _
            "mprese le opere di evacuazione dei prodotti della combustione, E DI VENTILAZIONE" & _
            " ED AERAZIONE DEI LOCALI; "
        '
        'CERT6
        '
        Me.CERT6.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT6.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT6.ForeColor = System.Drawing.Color.Black
        Me.CERT6.Location = New System.Drawing.Point(455, 146)
        Me.CERT6.Name = "CERT6"
        Me.CERT6.Size = New System.Drawing.Size(434, 39)
        Me.CERT6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT6.TabIndex = 101
        Me.CERT6.Text = "impianto di ESTINZIONE O CONTROLLO INCENDI/ESPLOSIONI, DI TIPO AUTOMATICO O MANUA" & _
            "LE;" & Global.Microsoft.VisualBasic.ChrW(13)
        '
        'CERT7
        '
        Me.CERT7.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT7.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT7.ForeColor = System.Drawing.Color.Black
        Me.CERT7.Location = New System.Drawing.Point(455, 191)
        Me.CERT7.Name = "CERT7"
        Me.CERT7.Size = New System.Drawing.Size(434, 23)
        Me.CERT7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT7.TabIndex = 102
        Me.CERT7.Text = "impianto di CONTROLLO DEL FUMO E DEL CALORE;"
        '
        'CERT8
        '
        Me.CERT8.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT8.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT8.ForeColor = System.Drawing.Color.Black
        Me.CERT8.Location = New System.Drawing.Point(455, 220)
        Me.CERT8.Name = "CERT8"
        Me.CERT8.Size = New System.Drawing.Size(434, 28)
        Me.CERT8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT8.TabIndex = 103
        Me.CERT8.Text = "impianto di RIVELAZIONE di fumo,calore, gas e incendio;"
        '
        'CERT9
        '
        Me.CERT9.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.CERT9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CERT9.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.CERT9.ForeColor = System.Drawing.Color.Black
        Me.CERT9.Location = New System.Drawing.Point(455, 254)
        Me.CERT9.Name = "CERT9"
        Me.CERT9.Size = New System.Drawing.Size(434, 23)
        Me.CERT9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CERT9.TabIndex = 104
        Me.CERT9.Text = "impianto di SEGNALAZIONE ALLARME INCENDIO"
        '
        'LogicalLabel9
        '
        '
        '
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(15, 322)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(876, 18)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 134
        Me.LogicalLabel9.Text = "1 Il presente modello può certificare un unico impianto.(nel caso di più impianti " & _
            "predisporre più modelli)" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.LogicalLabel9.WordWrap = True
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        '
        '
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(15, 346)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(194, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 141
        Me.LogicalLabel10.Text = "Denominazione dell’impianto:"
        '
        'Denominazione_Impianto
        '
        Me.Denominazione_Impianto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Denominazione_Impianto.Border.Class = "TextBoxBorder"
        Me.Denominazione_Impianto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Denominazione_Impianto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Denominazione_Impianto.Location = New System.Drawing.Point(15, 371)
        Me.Denominazione_Impianto.Multiline = True
        Me.Denominazione_Impianto.Name = "Denominazione_Impianto"
        Me.Denominazione_Impianto.PreventEnterBeep = True
        Me.Denominazione_Impianto.Size = New System.Drawing.Size(874, 79)
        Me.Denominazione_Impianto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Denominazione_Impianto.TabIndex = 142
        Me.Denominazione_Impianto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Denominazione_Impianto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Denominazione_Impianto.ValoreMaxValidazione = 0.0R
        Me.Denominazione_Impianto.ValoreMinValidazione = 0.0R
        Me.Denominazione_Impianto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Descrizione_Impianto
        '
        Me.Descrizione_Impianto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Descrizione_Impianto.Border.Class = "TextBoxBorder"
        Me.Descrizione_Impianto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Descrizione_Impianto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Descrizione_Impianto.Location = New System.Drawing.Point(15, 483)
        Me.Descrizione_Impianto.Multiline = True
        Me.Descrizione_Impianto.Name = "Descrizione_Impianto"
        Me.Descrizione_Impianto.PreventEnterBeep = True
        Me.Descrizione_Impianto.Size = New System.Drawing.Size(874, 79)
        Me.Descrizione_Impianto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Descrizione_Impianto.TabIndex = 144
        Me.Descrizione_Impianto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Descrizione_Impianto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Descrizione_Impianto.ValoreMaxValidazione = 0.0R
        Me.Descrizione_Impianto.ValoreMinValidazione = 0.0R
        Me.Descrizione_Impianto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 458)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(169, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 143
        Me.LogicalLabel2.Text = "Descrizione dell’impianto:"
        '
        'LogicalLabel3
        '
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 571)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 145
        Me.LogicalLabel3.Text = "C E R T I F I C A"
        Me.LogicalLabel3.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel4
        '
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 592)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(874, 55)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 146
        Me.LogicalLabel4.Text = resources.GetString("LogicalLabel4.Text")
        Me.LogicalLabel4.WordWrap = True
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 653)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(297, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 147
        Me.LogicalLabel5.Text = "In particolare, la realizzazione si è attenuta a:"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 908)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(660, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 148
        Me.LogicalLabel6.Text = "Il sottoscritto professionista attesta che la presente certificazione è completat" & _
            "a dai seguenti allegati³: "
        '
        'Disposizioni
        '
        Me.Disposizioni.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Disposizioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Disposizioni.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Disposizioni.ForeColor = System.Drawing.Color.Black
        Me.Disposizioni.Location = New System.Drawing.Point(15, 678)
        Me.Disposizioni.Name = "Disposizioni"
        Me.Disposizioni.Size = New System.Drawing.Size(874, 24)
        Me.Disposizioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Disposizioni.TabIndex = 149
        Me.Disposizioni.Text = "indicare le disposizioni di prevenzione incendi e le eventuali prescrizioni formu" & _
            "late dal Comando VV.F., applicabili all’impianto²:"
        '
        'Norme
        '
        Me.Norme.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Norme.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Norme.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Norme.ForeColor = System.Drawing.Color.Black
        Me.Norme.Location = New System.Drawing.Point(15, 793)
        Me.Norme.Name = "Norme"
        Me.Norme.Size = New System.Drawing.Size(874, 24)
        Me.Norme.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Norme.TabIndex = 150
        Me.Norme.Text = "indicare le norme di buona tecnica (UNI, EN, CEI, CENELEC etc.) rispettate al mom" & _
            "ento della realizzazione dell’impianto²:"
        '
        'Disposizioni_testo
        '
        Me.Disposizioni_testo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Disposizioni_testo.Border.Class = "TextBoxBorder"
        Me.Disposizioni_testo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Disposizioni_testo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Disposizioni_testo.Location = New System.Drawing.Point(15, 708)
        Me.Disposizioni_testo.Multiline = True
        Me.Disposizioni_testo.Name = "Disposizioni_testo"
        Me.Disposizioni_testo.PreventEnterBeep = True
        Me.Disposizioni_testo.Size = New System.Drawing.Size(874, 79)
        Me.Disposizioni_testo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Disposizioni_testo.TabIndex = 152
        Me.Disposizioni_testo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Disposizioni_testo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Disposizioni_testo.ValoreMaxValidazione = 0.0R
        Me.Disposizioni_testo.ValoreMinValidazione = 0.0R
        Me.Disposizioni_testo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Disposizioni_UNI
        '
        Me.Disposizioni_UNI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Disposizioni_UNI.Border.Class = "TextBoxBorder"
        Me.Disposizioni_UNI.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Disposizioni_UNI.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Disposizioni_UNI.Location = New System.Drawing.Point(15, 823)
        Me.Disposizioni_UNI.Multiline = True
        Me.Disposizioni_UNI.Name = "Disposizioni_UNI"
        Me.Disposizioni_UNI.PreventEnterBeep = True
        Me.Disposizioni_UNI.Size = New System.Drawing.Size(874, 79)
        Me.Disposizioni_UNI.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Disposizioni_UNI.TabIndex = 153
        Me.Disposizioni_UNI.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Disposizioni_UNI.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Disposizioni_UNI.ValoreMaxValidazione = 0.0R
        Me.Disposizioni_UNI.ValoreMinValidazione = 0.0R
        Me.Disposizioni_UNI.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel7
        '
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(46, 933)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(843, 96)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 154
        Me.LogicalLabel7.Text = resources.GetString("LogicalLabel7.Text")
        Me.LogicalLabel7.WordWrap = True
        '
        'LogicalLabel8
        '
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 1062)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(876, 12)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 156
        Me.LogicalLabel8.Text = "2 Qualora esistenti."
        Me.LogicalLabel8.WordWrap = True
        '
        'LogicalLabel11
        '
        '
        '
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 1080)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(876, 11)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 157
        Me.LogicalLabel11.Text = "3 Tali allegati ,consegnati al responsabile dell’attività, fanno parte del fascic" & _
            "olo da rendere disponibile presso l’indirizzo indicato nella Segnalazione Certifi" & _
            "cata di Inizio Attività." & Global.Microsoft.VisualBasic.ChrW(13)
        Me.LogicalLabel11.WordWrap = True
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        '
        '
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(15, 1035)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 159
        Me.LogicalLabel12.Text = "Data"
        '
        'Data_CERT_IMP
        '
        Me.Data_CERT_IMP.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.Data_CERT_IMP.Calendar.AllowMultipleSelection = False
        Me.Data_CERT_IMP.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_CERT_IMP.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_CERT_IMP.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_CERT_IMP.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_CERT_IMP.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_IMP.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_CERT_IMP.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_IMP.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_CERT_IMP.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_CERT_IMP.Calendar.Iso8601CalenderFormat = False
        Me.Data_CERT_IMP.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_CERT_IMP.Calendar.Name = "monthCalendar"
        Me.Data_CERT_IMP.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_CERT_IMP.Calendar.TabIndex = 0
        Me.Data_CERT_IMP.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_CERT_IMP.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.Data_CERT_IMP.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_IMP.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_CERT_IMP.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_CERT_IMP.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_CERT_IMP.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_CERT_IMP.Calendar.NoneButton.Text = "Svuota"
        Me.Data_CERT_IMP.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_CERT_IMP.Calendar.NoneButton.Visible = False
        Me.Data_CERT_IMP.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_IMP.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_CERT_IMP.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_CERT_IMP.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_CERT_IMP.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_CERT_IMP.Calendar.TodayButton.Text = "Oggi"
        Me.Data_CERT_IMP.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_CERT_IMP.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_IMP.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_CERT_IMP.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_CERT_IMP.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_CERT_IMP.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_CERT_IMP.DropDownImage = Nothing
        Me.Data_CERT_IMP.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_CERT_IMP.EnableNullDate = False
        Me.Data_CERT_IMP.FlatDropButton = True
        Me.Data_CERT_IMP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_CERT_IMP.ForeColor = System.Drawing.Color.Black
        Me.Data_CERT_IMP.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_CERT_IMP.Location = New System.Drawing.Point(71, 1035)
        Me.Data_CERT_IMP.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_CERT_IMP.MinValue = New Date(CType(0, Long))
        Me.Data_CERT_IMP.Name = "Data_CERT_IMP"
        Me.Data_CERT_IMP.NoneButtonVisible = False
        Me.Data_CERT_IMP.NullString = "__ / __ / ____"
        Me.Data_CERT_IMP.ShowCheckBox = False
        Me.Data_CERT_IMP.Size = New System.Drawing.Size(94, 21)
        Me.Data_CERT_IMP.Spacing = 1
        Me.Data_CERT_IMP.TabIndex = 158
        Me.Data_CERT_IMP.UseCurrentCulture = True
        Me.Data_CERT_IMP.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrPIN25_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.Data_CERT_IMP)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.Disposizioni_UNI)
        Me.Controls.Add(Me.Disposizioni_testo)
        Me.Controls.Add(Me.Norme)
        Me.Controls.Add(Me.Disposizioni)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.Descrizione_Impianto)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Denominazione_Impianto)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.CERT9)
        Me.Controls.Add(Me.CERT8)
        Me.Controls.Add(Me.CERT7)
        Me.Controls.Add(Me.CERT6)
        Me.Controls.Add(Me.CERT5)
        Me.Controls.Add(Me.CERT4)
        Me.Controls.Add(Me.CERT3)
        Me.Controls.Add(Me.CERT2)
        Me.Controls.Add(Me.CERT1)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Name = "ctrPIN25_A"
        Me.Size = New System.Drawing.Size(905, 1096)
        CType(Me.Data_CERT_IMP.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_CERT_IMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents CERT1 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT2 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT3 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT4 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT5 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT6 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT7 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT8 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents CERT9 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Denominazione_Impianto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Descrizione_Impianto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Disposizioni As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Norme As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Disposizioni_testo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Disposizioni_UNI As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_CERT_IMP As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker

End Class
