<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN24_A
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
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN24_A))
      Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.Descrizione_Impianto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.Denominazione_Impianto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.CERT9 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT8 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT7 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT6 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT5 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT4 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT3 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.CERT1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
      Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel16 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel17 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel18 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.LogicalLabel19 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      Me.Progettista_Cognome_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.Data_prog = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.Progettista_Ordine = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.Progettista_Numero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.Disp_prev_inc = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.ALTRO_specificare = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.ALTRO_specificare2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
      Me.Data_DICH_IMP = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
      Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
      CType(Me.Data_DICH_IMP, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Data_DICH_IMP.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'LogicalLabel8
      '
      Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
      Me.LogicalLabel8.Location = New System.Drawing.Point(14, 1064)
      Me.LogicalLabel8.Name = "LogicalLabel8"
      Me.LogicalLabel8.Size = New System.Drawing.Size(876, 12)
      Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel8.TabIndex = 183
      Me.LogicalLabel8.Text = "2 Tali allegati, consegnati al responsabile dell’attività, fanno parte del fascico" & _
          "lo da rendere disponibile presso l’indirizzo indicato nella Segnalazione Certific" & _
          "ata di Inizio Attività."
      Me.LogicalLabel8.WordWrap = True
      '
      'LogicalLabel7
      '
      Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel7.Location = New System.Drawing.Point(45, 831)
      Me.LogicalLabel7.Name = "LogicalLabel7"
      Me.LogicalLabel7.Size = New System.Drawing.Size(843, 67)
      Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel7.TabIndex = 181
      Me.LogicalLabel7.Text = "- PROGETTO DELL’IMPIANTO COSI’ COME REALIZZATO; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- R" & _
          "ELAZIONE CON LE TIPOLOGIE DEI MATERIALI E DEI  COMPONENTI  UTILIZZATI; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- M" & _
          "ANUALE D’USO E MANUTENZIONE DELL’IMPIANTO; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- ALTRO (specificare):"
      Me.LogicalLabel7.WordWrap = True
      '
      'LogicalLabel6
      '
      Me.LogicalLabel6.AutoSize = True
      Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel6.Location = New System.Drawing.Point(14, 806)
      Me.LogicalLabel6.Name = "LogicalLabel6"
      Me.LogicalLabel6.Size = New System.Drawing.Size(634, 19)
      Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel6.TabIndex = 176
      Me.LogicalLabel6.Text = "Il sottoscritto installatore attesta che la presente dichiarazione è completata d" & _
          "ai seguenti allegati²:"
      '
      'LogicalLabel5
      '
      Me.LogicalLabel5.AutoSize = True
      Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel5.Location = New System.Drawing.Point(14, 649)
      Me.LogicalLabel5.Name = "LogicalLabel5"
      Me.LogicalLabel5.Size = New System.Drawing.Size(245, 19)
      Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel5.TabIndex = 175
      Me.LogicalLabel5.Text = "-rispettato il progetto predisposto da "
      '
      'LogicalLabel4
      '
      Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel4.Location = New System.Drawing.Point(14, 604)
      Me.LogicalLabel4.Name = "LogicalLabel4"
      Me.LogicalLabel4.Size = New System.Drawing.Size(874, 38)
      Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel4.TabIndex = 174
      Me.LogicalLabel4.Text = "CHE L'IMPIANTO È STATO REALIZZATO IN MODO CONFORME ALLA REGOLA DELL’ARTE, TENUTO C" & _
          "ONTO DELLE CONDIZIONI DI ESERCIZIO E DEGLI USI A CUI E’ DESTINATO, AVENDO IN PART" & _
          "ICOLARE:"
      Me.LogicalLabel4.WordWrap = True
      '
      'LogicalLabel3
      '
      Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel3.Location = New System.Drawing.Point(14, 583)
      Me.LogicalLabel3.Name = "LogicalLabel3"
      Me.LogicalLabel3.Size = New System.Drawing.Size(874, 18)
      Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel3.TabIndex = 173
      Me.LogicalLabel3.Text = "DICHIARA"
      Me.LogicalLabel3.TextAlignment = System.Drawing.StringAlignment.Center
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
      Me.Descrizione_Impianto.Location = New System.Drawing.Point(14, 479)
      Me.Descrizione_Impianto.Multiline = True
      Me.Descrizione_Impianto.Name = "Descrizione_Impianto"
      Me.Descrizione_Impianto.PreventEnterBeep = True
      Me.Descrizione_Impianto.Size = New System.Drawing.Size(874, 79)
      Me.Descrizione_Impianto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Descrizione_Impianto.TabIndex = 10
      Me.Descrizione_Impianto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Descrizione_Impianto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Descrizione_Impianto.ValoreMaxValidazione = 0
      Me.Descrizione_Impianto.ValoreMinValidazione = 0
      Me.Descrizione_Impianto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'LogicalLabel2
      '
      Me.LogicalLabel2.AutoSize = True
      Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel2.Location = New System.Drawing.Point(14, 454)
      Me.LogicalLabel2.Name = "LogicalLabel2"
      Me.LogicalLabel2.Size = New System.Drawing.Size(238, 19)
      Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel2.TabIndex = 171
      Me.LogicalLabel2.Text = "Descrizione illustrativa dell’impianto:"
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
      Me.Denominazione_Impianto.Location = New System.Drawing.Point(14, 367)
      Me.Denominazione_Impianto.Multiline = True
      Me.Denominazione_Impianto.Name = "Denominazione_Impianto"
      Me.Denominazione_Impianto.PreventEnterBeep = True
      Me.Denominazione_Impianto.Size = New System.Drawing.Size(874, 79)
      Me.Denominazione_Impianto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Denominazione_Impianto.TabIndex = 9
      Me.Denominazione_Impianto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Denominazione_Impianto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Denominazione_Impianto.ValoreMaxValidazione = 0
      Me.Denominazione_Impianto.ValoreMinValidazione = 0
      Me.Denominazione_Impianto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'LogicalLabel10
      '
      Me.LogicalLabel10.AutoSize = True
      Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel10.Location = New System.Drawing.Point(14, 342)
      Me.LogicalLabel10.Name = "LogicalLabel10"
      Me.LogicalLabel10.Size = New System.Drawing.Size(194, 19)
      Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel10.TabIndex = 169
      Me.LogicalLabel10.Text = "Denominazione dell’impianto:"
      '
      'LogicalLabel9
      '
      Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 8.0!)
      Me.LogicalLabel9.Location = New System.Drawing.Point(14, 318)
      Me.LogicalLabel9.Name = "LogicalLabel9"
      Me.LogicalLabel9.Size = New System.Drawing.Size(876, 18)
      Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel9.TabIndex = 168
      Me.LogicalLabel9.Text = "1 Il presente modello può certificare un unico impianto.(nel caso di più impianti " & _
          "predisporre più modelli)" & Global.Microsoft.VisualBasic.ChrW(13) & ""
      Me.LogicalLabel9.WordWrap = True
      '
      'CERT9
      '
      Me.CERT9.BackColor = System.Drawing.Color.White
      Me.CERT9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT9.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT9.ForeColor = System.Drawing.Color.Black
      Me.CERT9.Location = New System.Drawing.Point(454, 244)
      Me.CERT9.Name = "CERT9"
      Me.CERT9.Size = New System.Drawing.Size(434, 23)
      Me.CERT9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT9.TabIndex = 8
      Me.CERT9.Text = "impianto di SEGNALAZIONE ALLARME INCENDIO"
      '
      'CERT8
      '
      Me.CERT8.BackColor = System.Drawing.Color.White
      Me.CERT8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT8.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT8.ForeColor = System.Drawing.Color.Black
      Me.CERT8.Location = New System.Drawing.Point(454, 215)
      Me.CERT8.Name = "CERT8"
      Me.CERT8.Size = New System.Drawing.Size(434, 23)
      Me.CERT8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT8.TabIndex = 7
      Me.CERT8.Text = "impianto di RIVELAZIONE di fumo,calore, gas e incendio;"
      '
      'CERT7
      '
      Me.CERT7.BackColor = System.Drawing.Color.White
      Me.CERT7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT7.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT7.ForeColor = System.Drawing.Color.Black
      Me.CERT7.Location = New System.Drawing.Point(454, 186)
      Me.CERT7.Name = "CERT7"
      Me.CERT7.Size = New System.Drawing.Size(434, 23)
      Me.CERT7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT7.TabIndex = 6
      Me.CERT7.Text = "impianto di CONTROLLO DEL FUMO E DEL CALORE;"
      '
      'CERT6
      '
      Me.CERT6.BackColor = System.Drawing.Color.White
      Me.CERT6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT6.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT6.ForeColor = System.Drawing.Color.Black
      Me.CERT6.Location = New System.Drawing.Point(454, 140)
      Me.CERT6.Name = "CERT6"
      Me.CERT6.Size = New System.Drawing.Size(434, 40)
      Me.CERT6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT6.TabIndex = 5
      Me.CERT6.Text = "impianto di ESTINZIONE O CONTROLLO INCENDI/ESPLOSIONI, DI TIPO AUTOMATICO O MANUA" & _
          "LE;" & Global.Microsoft.VisualBasic.ChrW(13) & ""
      '
      'CERT5
      '
      Me.CERT5.BackColor = System.Drawing.Color.White
      Me.CERT5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT5.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT5.ForeColor = System.Drawing.Color.Black
      Me.CERT5.Location = New System.Drawing.Point(454, 62)
      Me.CERT5.Name = "CERT5"
      Me.CERT5.Size = New System.Drawing.Size(434, 72)
      Me.CERT5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT5.TabIndex = 4
      Me.CERT5.Text = "impianto di RISCALDAMENTO, CLIMATIZZAZIONE, CONDIZIONAMENTO E  REFRIGERAZIONE, co" & _
          "mprese le opere di evacuazione dei prodotti della combustione, E DI VENTILAZIONE" & _
          " ED AERAZIONE DEI LOCALI; "
      '
      'CERT4
      '
      Me.CERT4.BackColor = System.Drawing.Color.White
      Me.CERT4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT4.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT4.ForeColor = System.Drawing.Color.Black
      Me.CERT4.Location = New System.Drawing.Point(14, 236)
      Me.CERT4.Name = "CERT4"
      Me.CERT4.Size = New System.Drawing.Size(434, 76)
      Me.CERT4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT4.TabIndex = 3
      Me.CERT4.Text = resources.GetString("CERT4.Text")
      '
      'CERT3
      '
      Me.CERT3.BackColor = System.Drawing.Color.White
      Me.CERT3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT3.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT3.ForeColor = System.Drawing.Color.Black
      Me.CERT3.Location = New System.Drawing.Point(14, 140)
      Me.CERT3.Name = "CERT3"
      Me.CERT3.Size = New System.Drawing.Size(434, 90)
      Me.CERT3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT3.TabIndex = 2
      Me.CERT3.Text = resources.GetString("CERT3.Text")
      '
      'CERT2
      '
      Me.CERT2.BackColor = System.Drawing.Color.White
      Me.CERT2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT2.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT2.ForeColor = System.Drawing.Color.Black
      Me.CERT2.Location = New System.Drawing.Point(14, 110)
      Me.CERT2.Name = "CERT2"
      Me.CERT2.Size = New System.Drawing.Size(434, 24)
      Me.CERT2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT2.TabIndex = 1
      Me.CERT2.Text = "impianto protezione contro le SCARICHE ATMOSFERICHE;"
      '
      'CERT1
      '
      Me.CERT1.BackColor = System.Drawing.Color.White
      Me.CERT1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.CERT1.Font = New System.Drawing.Font("Tahoma", 11.0!)
      Me.CERT1.ForeColor = System.Drawing.Color.Black
      Me.CERT1.Location = New System.Drawing.Point(14, 62)
      Me.CERT1.Name = "CERT1"
      Me.CERT1.Size = New System.Drawing.Size(434, 42)
      Me.CERT1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.CERT1.TabIndex = 0
      Me.CERT1.Text = "impianto di produzione, trasporto, distribuzione ed utilizzazione DELL’ENERGIA EL" & _
          "ETTRICA;"
      '
      'LogicalLabel1
      '
      Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel1.Location = New System.Drawing.Point(14, 7)
      Me.LogicalLabel1.Name = "LogicalLabel1"
      Me.LogicalLabel1.Size = New System.Drawing.Size(874, 35)
      Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel1.TabIndex = 158
      Me.LogicalLabel1.Text = "RELATIVAMENTE ALL’ IMPIANTO, RILEVANTE AI FINI DELLA SICUREZZA ANTINCENDIO, APPAR" & _
          "TENENTE ALLA SOTTO INDICATA TIPOLOGIA (selezionare una sola tipologia¹):"
      Me.LogicalLabel1.TextAlignment = System.Drawing.StringAlignment.Center
      Me.LogicalLabel1.WordWrap = True
      '
      'LogicalLabel12
      '
      Me.LogicalLabel12.AutoSize = True
      Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel12.Location = New System.Drawing.Point(644, 649)
      Me.LogicalLabel12.Name = "LogicalLabel12"
      Me.LogicalLabel12.Size = New System.Drawing.Size(47, 19)
      Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel12.TabIndex = 185
      Me.LogicalLabel12.Text = "in data"
      '
      'LogicalLabel13
      '
      Me.LogicalLabel13.AutoSize = True
      Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel13.Location = New System.Drawing.Point(14, 678)
      Me.LogicalLabel13.Name = "LogicalLabel13"
      Me.LogicalLabel13.Size = New System.Drawing.Size(434, 19)
      Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel13.TabIndex = 186
      Me.LogicalLabel13.Text = "iscritto all’Albo Professionale dell’Ordine/Collegio della provincia di"
      '
      'LogicalLabel14
      '
      Me.LogicalLabel14.AutoSize = True
      Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel14.Location = New System.Drawing.Point(638, 678)
      Me.LogicalLabel14.Name = "LogicalLabel14"
      Me.LogicalLabel14.Size = New System.Drawing.Size(53, 19)
      Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel14.TabIndex = 187
      Me.LogicalLabel14.Text = "con il n."
      '
      'LogicalLabel15
      '
      Me.LogicalLabel15.AutoSize = True
      Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel15.Location = New System.Drawing.Point(14, 703)
      Me.LogicalLabel15.Name = "LogicalLabel15"
      Me.LogicalLabel15.Size = New System.Drawing.Size(340, 19)
      Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel15.TabIndex = 188
      Me.LogicalLabel15.Text = "-seguito la normativa tecnica applicabile all’impiego:"
      '
      'LogicalLabel16
      '
      Me.LogicalLabel16.AutoSize = True
      Me.LogicalLabel16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel16.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel16.Location = New System.Drawing.Point(14, 730)
      Me.LogicalLabel16.Name = "LogicalLabel16"
      Me.LogicalLabel16.Size = New System.Drawing.Size(739, 19)
      Me.LogicalLabel16.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel16.TabIndex = 189
      Me.LogicalLabel16.Text = "-installato componenti, materiali e attrezzature costruiti a regola d’arte ed ada" & _
          "tti al luogo e al tipo di installazione; "
      '
      'LogicalLabel17
      '
      Me.LogicalLabel17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel17.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel17.Location = New System.Drawing.Point(14, 755)
      Me.LogicalLabel17.Name = "LogicalLabel17"
      Me.LogicalLabel17.Size = New System.Drawing.Size(874, 33)
      Me.LogicalLabel17.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel17.TabIndex = 190
      Me.LogicalLabel17.Text = "-controllato, con esito positivo, l’impianto ai fini della sicurezza e della funz" & _
          "ionalità, avendo eseguito le verifiche richieste dalle norme tecniche applicabil" & _
          "i e dalle disposizioni di legge."
      Me.LogicalLabel17.WordWrap = True
      '
      'LogicalLabel18
      '
      Me.LogicalLabel18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel18.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel18.Location = New System.Drawing.Point(14, 986)
      Me.LogicalLabel18.Name = "LogicalLabel18"
      Me.LogicalLabel18.Size = New System.Drawing.Size(874, 39)
      Me.LogicalLabel18.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel18.TabIndex = 191
      Me.LogicalLabel18.Text = "ogni responsabilità per sinistri a persone o a cose derivanti da manomissione dell" & _
          "’impianto da parte di terzi ovvero da carenze di manutenzione o riparazione. "
      Me.LogicalLabel18.WordWrap = True
      '
      'LogicalLabel19
      '
      Me.LogicalLabel19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel19.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel19.Location = New System.Drawing.Point(14, 967)
      Me.LogicalLabel19.Name = "LogicalLabel19"
      Me.LogicalLabel19.Size = New System.Drawing.Size(874, 18)
      Me.LogicalLabel19.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel19.TabIndex = 192
      Me.LogicalLabel19.Text = "DECLINA"
      Me.LogicalLabel19.TextAlignment = System.Drawing.StringAlignment.Center
      '
      'Progettista_Cognome_Nome
      '
      Me.Progettista_Cognome_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.Progettista_Cognome_Nome.Border.Class = "TextBoxBorder"
      Me.Progettista_Cognome_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.Progettista_Cognome_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Progettista_Cognome_Nome.Location = New System.Drawing.Point(265, 649)
      Me.Progettista_Cognome_Nome.Name = "Progettista_Cognome_Nome"
      Me.Progettista_Cognome_Nome.PreventEnterBeep = True
      Me.Progettista_Cognome_Nome.Size = New System.Drawing.Size(367, 21)
      Me.Progettista_Cognome_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Progettista_Cognome_Nome.TabIndex = 11
      Me.Progettista_Cognome_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Progettista_Cognome_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Progettista_Cognome_Nome.ValoreMaxValidazione = 0
      Me.Progettista_Cognome_Nome.ValoreMinValidazione = 0
      Me.Progettista_Cognome_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Progettista_Cognome_Nome.WatermarkText = "Cognome e Nome del progettista"
      '
      'Data_prog
      '
      Me.Data_prog.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.Data_prog.Border.Class = "TextBoxBorder"
      Me.Data_prog.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.Data_prog.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Data_prog.Location = New System.Drawing.Point(697, 649)
      Me.Data_prog.Name = "Data_prog"
      Me.Data_prog.PreventEnterBeep = True
      Me.Data_prog.Size = New System.Drawing.Size(178, 21)
      Me.Data_prog.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Data_prog.TabIndex = 12
      Me.Data_prog.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Data_prog.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Data_prog.ValoreMaxValidazione = 0
      Me.Data_prog.ValoreMinValidazione = 0
      Me.Data_prog.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Data_prog.WatermarkText = "data del progetto"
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
      Me.Progettista_Ordine.Location = New System.Drawing.Point(454, 676)
      Me.Progettista_Ordine.Name = "Progettista_Ordine"
      Me.Progettista_Ordine.PreventEnterBeep = True
      Me.Progettista_Ordine.Size = New System.Drawing.Size(178, 21)
      Me.Progettista_Ordine.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Progettista_Ordine.TabIndex = 13
      Me.Progettista_Ordine.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Progettista_Ordine.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Progettista_Ordine.ValoreMaxValidazione = 0
      Me.Progettista_Ordine.ValoreMinValidazione = 0
      Me.Progettista_Ordine.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'Progettista_Numero
      '
      Me.Progettista_Numero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.Progettista_Numero.Border.Class = "TextBoxBorder"
      Me.Progettista_Numero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.Progettista_Numero.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Progettista_Numero.Location = New System.Drawing.Point(697, 676)
      Me.Progettista_Numero.Name = "Progettista_Numero"
      Me.Progettista_Numero.PreventEnterBeep = True
      Me.Progettista_Numero.Size = New System.Drawing.Size(178, 21)
      Me.Progettista_Numero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Progettista_Numero.TabIndex = 14
      Me.Progettista_Numero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Progettista_Numero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Progettista_Numero.ValoreMaxValidazione = 0
      Me.Progettista_Numero.ValoreMinValidazione = 0
      Me.Progettista_Numero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'Disp_prev_inc
      '
      Me.Disp_prev_inc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.Disp_prev_inc.Border.Class = "TextBoxBorder"
      Me.Disp_prev_inc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.Disp_prev_inc.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Disp_prev_inc.Location = New System.Drawing.Point(360, 703)
      Me.Disp_prev_inc.Name = "Disp_prev_inc"
      Me.Disp_prev_inc.PreventEnterBeep = True
      Me.Disp_prev_inc.Size = New System.Drawing.Size(515, 21)
      Me.Disp_prev_inc.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.Disp_prev_inc.TabIndex = 15
      Me.Disp_prev_inc.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.Disp_prev_inc.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.Disp_prev_inc.ValoreMaxValidazione = 0
      Me.Disp_prev_inc.ValoreMinValidazione = 0
      Me.Disp_prev_inc.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Disp_prev_inc.WatermarkText = "(citare le disposizioni di prevenzione incendi e le norme di buona tecnica applic" & _
          "ate)"
      '
      'ALTRO_specificare
      '
      Me.ALTRO_specificare.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.ALTRO_specificare.Border.Class = "TextBoxBorder"
      Me.ALTRO_specificare.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.ALTRO_specificare.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.ALTRO_specificare.Location = New System.Drawing.Point(45, 904)
      Me.ALTRO_specificare.Name = "ALTRO_specificare"
      Me.ALTRO_specificare.PreventEnterBeep = True
      Me.ALTRO_specificare.Size = New System.Drawing.Size(830, 21)
      Me.ALTRO_specificare.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.ALTRO_specificare.TabIndex = 16
      Me.ALTRO_specificare.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.ALTRO_specificare.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.ALTRO_specificare.ValoreMaxValidazione = 0
      Me.ALTRO_specificare.ValoreMinValidazione = 0
      Me.ALTRO_specificare.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'ALTRO_specificare2
      '
      Me.ALTRO_specificare2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      '
      '
      '
      Me.ALTRO_specificare2.Border.Class = "TextBoxBorder"
      Me.ALTRO_specificare2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.ALTRO_specificare2.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.ALTRO_specificare2.Location = New System.Drawing.Point(45, 931)
      Me.ALTRO_specificare2.Name = "ALTRO_specificare2"
      Me.ALTRO_specificare2.PreventEnterBeep = True
      Me.ALTRO_specificare2.Size = New System.Drawing.Size(830, 21)
      Me.ALTRO_specificare2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
      Me.ALTRO_specificare2.TabIndex = 17
      Me.ALTRO_specificare2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ROUND_CLASSIC
      Me.ALTRO_specificare2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.UPPERCASE
      Me.ALTRO_specificare2.ValoreMaxValidazione = 0
      Me.ALTRO_specificare2.ValoreMinValidazione = 0
      Me.ALTRO_specificare2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
      '
      'Data_DICH_IMP
      '
      Me.Data_DICH_IMP.BorderColor = System.Drawing.Color.Silver
      '
      '
      '
      Me.Data_DICH_IMP.Calendar.AllowMultipleSelection = False
      Me.Data_DICH_IMP.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
      Me.Data_DICH_IMP.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
      Me.Data_DICH_IMP.Calendar.DayNamesColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
      Me.Data_DICH_IMP.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
      Me.Data_DICH_IMP.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Data_DICH_IMP.Calendar.ForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Calendar.GridBackColor = System.Drawing.Color.White
      Me.Data_DICH_IMP.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      Me.Data_DICH_IMP.Calendar.HeadForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
      Me.Data_DICH_IMP.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
      Me.Data_DICH_IMP.Calendar.Iso8601CalenderFormat = False
      Me.Data_DICH_IMP.Calendar.Location = New System.Drawing.Point(0, 0)
      Me.Data_DICH_IMP.Calendar.Name = "monthCalendar"
      Me.Data_DICH_IMP.Calendar.SelectedDates = New Date(-1) {}
      Me.Data_DICH_IMP.Calendar.TabIndex = 0
      Me.Data_DICH_IMP.Calendar.TodayFontColor = System.Drawing.Color.Red
      Me.Data_DICH_IMP.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
      '
      '
      '
      Me.Data_DICH_IMP.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      Me.Data_DICH_IMP.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
      Me.Data_DICH_IMP.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Calendar.NoneButton.IsBackStageButton = False
      Me.Data_DICH_IMP.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
      Me.Data_DICH_IMP.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
      Me.Data_DICH_IMP.Calendar.NoneButton.Text = "Svuota"
      Me.Data_DICH_IMP.Calendar.NoneButton.UseVisualStyle = False
      Me.Data_DICH_IMP.Calendar.NoneButton.Visible = False
      '
      '
      '
      Me.Data_DICH_IMP.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      Me.Data_DICH_IMP.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
      Me.Data_DICH_IMP.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Calendar.TodayButton.IsBackStageButton = False
      Me.Data_DICH_IMP.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
      Me.Data_DICH_IMP.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
      Me.Data_DICH_IMP.Calendar.TodayButton.Text = "Oggi"
      Me.Data_DICH_IMP.Calendar.TodayButton.UseVisualStyle = False
      Me.Data_DICH_IMP.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Data_DICH_IMP.CalendarMonthBackground = System.Drawing.Color.White
      Me.Data_DICH_IMP.CalendarSize = New System.Drawing.Size(189, 176)
      Me.Data_DICH_IMP.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
      Me.Data_DICH_IMP.CalendarTitleForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.CalendarTrailingForeColor = System.Drawing.Color.Silver
      Me.Data_DICH_IMP.DropDownImage = Nothing
      Me.Data_DICH_IMP.DropDownNormalColor = System.Drawing.SystemColors.Control
      Me.Data_DICH_IMP.EnableNullDate = False
      Me.Data_DICH_IMP.FlatDropButton = True
      Me.Data_DICH_IMP.Font = New System.Drawing.Font("Tahoma", 8.25!)
      Me.Data_DICH_IMP.ForeColor = System.Drawing.Color.Black
      Me.Data_DICH_IMP.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
      Me.Data_DICH_IMP.Location = New System.Drawing.Point(53, 1031)
      Me.Data_DICH_IMP.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
      Me.Data_DICH_IMP.MinValue = New Date(CType(0, Long))
      Me.Data_DICH_IMP.Name = "Data_DICH_IMP"
      Me.Data_DICH_IMP.NoneButtonVisible = False
      Me.Data_DICH_IMP.NullString = "__ / __ / ____"
      Me.Data_DICH_IMP.ShowCheckBox = False
      Me.Data_DICH_IMP.Size = New System.Drawing.Size(94, 21)
      Me.Data_DICH_IMP.Spacing = 1
      Me.Data_DICH_IMP.TabIndex = 193
      Me.Data_DICH_IMP.UseCurrentCulture = True
      Me.Data_DICH_IMP.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
      '
      'LogicalLabel11
      '
      Me.LogicalLabel11.AutoSize = True
      Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
      Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
      Me.LogicalLabel11.Location = New System.Drawing.Point(14, 1031)
      Me.LogicalLabel11.Name = "LogicalLabel11"
      Me.LogicalLabel11.Size = New System.Drawing.Size(33, 19)
      Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
      Me.LogicalLabel11.TabIndex = 194
      Me.LogicalLabel11.Text = "Data"
      '
      'ctrPIN24_A
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.White
      Me.Controls.Add(Me.Data_DICH_IMP)
      Me.Controls.Add(Me.LogicalLabel11)
      Me.Controls.Add(Me.ALTRO_specificare2)
      Me.Controls.Add(Me.ALTRO_specificare)
      Me.Controls.Add(Me.Disp_prev_inc)
      Me.Controls.Add(Me.Progettista_Numero)
      Me.Controls.Add(Me.Progettista_Ordine)
      Me.Controls.Add(Me.Data_prog)
      Me.Controls.Add(Me.Progettista_Cognome_Nome)
      Me.Controls.Add(Me.LogicalLabel19)
      Me.Controls.Add(Me.LogicalLabel18)
      Me.Controls.Add(Me.LogicalLabel17)
      Me.Controls.Add(Me.LogicalLabel16)
      Me.Controls.Add(Me.LogicalLabel15)
      Me.Controls.Add(Me.LogicalLabel14)
      Me.Controls.Add(Me.LogicalLabel13)
      Me.Controls.Add(Me.LogicalLabel12)
      Me.Controls.Add(Me.LogicalLabel8)
      Me.Controls.Add(Me.LogicalLabel7)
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
      Me.Name = "ctrPIN24_A"
      Me.Size = New System.Drawing.Size(905, 1088)
      CType(Me.Data_DICH_IMP.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Data_DICH_IMP, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

  End Sub
  Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents Descrizione_Impianto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents Denominazione_Impianto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents CERT9 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT8 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT7 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT6 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT5 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT4 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT3 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT2 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents CERT1 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
  Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel15 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel16 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel17 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel18 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents LogicalLabel19 As LOGICAL_ControlliBase.Controlli.LogicalLabel
  Friend WithEvents Progettista_Cognome_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents Data_prog As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents Progettista_Ordine As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents Progettista_Numero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents Disp_prev_inc As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents ALTRO_specificare As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents ALTRO_specificare2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
  Friend WithEvents Data_DICH_IMP As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
  Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
