<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN23_A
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN23_A))
        Me.Tavole_Certificazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Pagine_Certificazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Numero_Identificativo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Classe_Reazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Classe_Resistenza = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Dati_Commerciali = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Dic_conformita = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Copia_CE = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Prova = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Rapporti_prova = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Corretta_posa = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Dop = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Altro_23 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Altri_allegati = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_DICH_PROD = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        CType(Me.Data_DICH_PROD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_DICH_PROD.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Tavole_Certificazione.Location = New System.Drawing.Point(506, 139)
        Me.Tavole_Certificazione.Name = "Tavole_Certificazione"
        Me.Tavole_Certificazione.PreventEnterBeep = True
        Me.Tavole_Certificazione.Size = New System.Drawing.Size(96, 21)
        Me.Tavole_Certificazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Tavole_Certificazione.TabIndex = 1
        Me.Tavole_Certificazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Tavole_Certificazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Tavole_Certificazione.ValoreMaxValidazione = 0.0R
        Me.Tavole_Certificazione.ValoreMinValidazione = 0.0R
        Me.Tavole_Certificazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(608, 141)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(184, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel5.TabIndex = 99
        Me.LogicalLabel5.Text = "tavole grafiche riepilogative,"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(14, 164)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(780, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel4.TabIndex = 98
        Me.LogicalLabel4.Text = "siglate dal sottoscritto, nelle quali è indicata la specifica posizione di tutti g" & _
            "li elementi identificati nelle successive tabelle."
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(408, 139)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(104, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel2.TabIndex = 97
        Me.LogicalLabel2.Text = "pagine e da n. "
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
        Me.Pagine_Certificazione.Location = New System.Drawing.Point(306, 139)
        Me.Pagine_Certificazione.Name = "Pagine_Certificazione"
        Me.Pagine_Certificazione.PreventEnterBeep = True
        Me.Pagine_Certificazione.Size = New System.Drawing.Size(96, 21)
        Me.Pagine_Certificazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Pagine_Certificazione.TabIndex = 0
        Me.Pagine_Certificazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Pagine_Certificazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Pagine_Certificazione.ValoreMaxValidazione = 0.0R
        Me.Pagine_Certificazione.ValoreMinValidazione = 0.0R
        Me.Pagine_Certificazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(14, 139)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(286, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel3.TabIndex = 96
        Me.LogicalLabel3.Text = "La presente certificazione è composta da n."
        '
        'LogicalLabel8
        '
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(14, 92)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(876, 41)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel8.TabIndex = 94
        Me.LogicalLabel8.Text = "Per una puntuale individuazione dei singoli prodotti posti in opera si unisce, al" & _
            "la presente dichiarazione, l’elenco riportante i riferimenti per l’individuazion" & _
            "e degli stessi. "
        Me.LogicalLabel8.WordWrap = True
        '
        'Label1
        '
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(14, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(874, 35)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "DICHIARA CHE I PRODOTTI IMPIEGATI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RISPONDONO ALLE PRESTAZION" & _
            "I RICHIESTE"
        Me.Label1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel21
        '
        '
        '
        '
        Me.LogicalLabel21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel21.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel21.Location = New System.Drawing.Point(14, 216)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(876, 15)
        Me.LogicalLabel21.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel21.TabIndex = 129
        Me.LogicalLabel21.Text = "1 Dispositivi applicati su porte inserite lungo le vie di esodo non provviste del " & _
            "requisito prestaevlarix della resistenza al fuoco. "
        Me.LogicalLabel21.WordWrap = True
        '
        'LogicalLabel1
        '
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(14, 237)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(876, 42)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel1.TabIndex = 130
        Me.LogicalLabel1.Text = resources.GetString("LogicalLabel1.Text")
        Me.LogicalLabel1.WordWrap = True
        '
        'LogicalLabel9
        '
        '
        '
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(14, 285)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(876, 39)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel9.TabIndex = 133
        Me.LogicalLabel9.Text = resources.GetString("LogicalLabel9.Text")
        Me.LogicalLabel9.WordWrap = True
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(14, 341)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(254, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel6.TabIndex = 134
        Me.LogicalLabel6.Text = "TABELLA DEI PRODOTTI IMPIEGATI"
        '
        'LogicalLabel7
        '
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(14, 366)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(874, 34)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel7.TabIndex = 135
        Me.LogicalLabel7.Text = resources.GetString("LogicalLabel7.Text")
        Me.LogicalLabel7.WordWrap = True
        '
        'Numero_Identificativo
        '
        Me.Numero_Identificativo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Numero_Identificativo.Border.Class = "TextBoxBorder"
        Me.Numero_Identificativo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Numero_Identificativo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Numero_Identificativo.Location = New System.Drawing.Point(14, 406)
        Me.Numero_Identificativo.Multiline = True
        Me.Numero_Identificativo.Name = "Numero_Identificativo"
        Me.Numero_Identificativo.PreventEnterBeep = True
        Me.Numero_Identificativo.Size = New System.Drawing.Size(874, 174)
        Me.Numero_Identificativo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Numero_Identificativo.TabIndex = 3
        Me.Numero_Identificativo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Numero_Identificativo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Numero_Identificativo.ValoreMaxValidazione = 0.0R
        Me.Numero_Identificativo.ValoreMinValidazione = 0.0R
        Me.Numero_Identificativo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Classe_Reazione
        '
        Me.Classe_Reazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Classe_Reazione.Border.Class = "TextBoxBorder"
        Me.Classe_Reazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Classe_Reazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Classe_Reazione.Location = New System.Drawing.Point(14, 586)
        Me.Classe_Reazione.Name = "Classe_Reazione"
        Me.Classe_Reazione.PreventEnterBeep = True
        Me.Classe_Reazione.Size = New System.Drawing.Size(156, 21)
        Me.Classe_Reazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Classe_Reazione.TabIndex = 4
        Me.Classe_Reazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Classe_Reazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Classe_Reazione.ValoreMaxValidazione = 0.0R
        Me.Classe_Reazione.ValoreMinValidazione = 0.0R
        Me.Classe_Reazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Classe_Reazione.WatermarkText = "Classe di reazione al fuoco"
        '
        'Classe_Resistenza
        '
        Me.Classe_Resistenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Classe_Resistenza.Border.Class = "TextBoxBorder"
        Me.Classe_Resistenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Classe_Resistenza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Classe_Resistenza.Location = New System.Drawing.Point(176, 586)
        Me.Classe_Resistenza.Name = "Classe_Resistenza"
        Me.Classe_Resistenza.PreventEnterBeep = True
        Me.Classe_Resistenza.Size = New System.Drawing.Size(156, 21)
        Me.Classe_Resistenza.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Classe_Resistenza.TabIndex = 5
        Me.Classe_Resistenza.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Classe_Resistenza.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Classe_Resistenza.ValoreMaxValidazione = 0.0R
        Me.Classe_Resistenza.ValoreMinValidazione = 0.0R
        Me.Classe_Resistenza.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Classe_Resistenza.WatermarkText = "Classe di resistenza al fuoco "
        '
        'Dati_Commerciali
        '
        Me.Dati_Commerciali.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Dati_Commerciali.Border.Class = "TextBoxBorder"
        Me.Dati_Commerciali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Dati_Commerciali.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Dati_Commerciali.Location = New System.Drawing.Point(338, 586)
        Me.Dati_Commerciali.Name = "Dati_Commerciali"
        Me.Dati_Commerciali.PreventEnterBeep = True
        Me.Dati_Commerciali.Size = New System.Drawing.Size(550, 21)
        Me.Dati_Commerciali.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Dati_Commerciali.TabIndex = 6
        Me.Dati_Commerciali.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Dati_Commerciali.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Dati_Commerciali.ValoreMaxValidazione = 0.0R
        Me.Dati_Commerciali.ValoreMinValidazione = 0.0R
        Me.Dati_Commerciali.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Dati_Commerciali.WatermarkText = "Dati commerciali produttore (Società, Ditta etc.)"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        '
        '
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(14, 613)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(103, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel10.TabIndex = 140
        Me.LogicalLabel10.Text = "Elenco allegati⁴"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        '
        '
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(14, 867)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(415, 19)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel11.TabIndex = 141
        Me.LogicalLabel11.Text = "N.B. Per ulteriori prodotti replicare in maniera analoga la tabella"
        '
        'Dic_conformita
        '
        Me.Dic_conformita.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Dic_conformita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Dic_conformita.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Dic_conformita.ForeColor = System.Drawing.Color.Black
        Me.Dic_conformita.Location = New System.Drawing.Point(14, 638)
        Me.Dic_conformita.Name = "Dic_conformita"
        Me.Dic_conformita.Size = New System.Drawing.Size(874, 23)
        Me.Dic_conformita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Dic_conformita.TabIndex = 7
        Me.Dic_conformita.Text = "dichiarazione di conformità del prodotto a firma del produttore (per prodotti omo" & _
            "logati)"
        '
        'Copia_CE
        '
        Me.Copia_CE.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Copia_CE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Copia_CE.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Copia_CE.ForeColor = System.Drawing.Color.Black
        Me.Copia_CE.Location = New System.Drawing.Point(14, 667)
        Me.Copia_CE.Name = "Copia_CE"
        Me.Copia_CE.Size = New System.Drawing.Size(874, 41)
        Me.Copia_CE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Copia_CE.TabIndex = 8
        Me.Copia_CE.Text = resources.GetString("Copia_CE.Text")
        '
        'Prova
        '
        Me.Prova.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Prova.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Prova.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Prova.ForeColor = System.Drawing.Color.Black
        Me.Prova.Location = New System.Drawing.Point(14, 714)
        Me.Prova.Name = "Prova"
        Me.Prova.Size = New System.Drawing.Size(874, 23)
        Me.Prova.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Prova.TabIndex = 9
        Me.Prova.Text = "certificato di prova per i prodotti classificati ai sensi dell’art. 10 del DM 26/" & _
            "6/1984"
        '
        'Rapporti_prova
        '
        Me.Rapporti_prova.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Rapporti_prova.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Rapporti_prova.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Rapporti_prova.ForeColor = System.Drawing.Color.Black
        Me.Rapporti_prova.Location = New System.Drawing.Point(14, 743)
        Me.Rapporti_prova.Name = "Rapporti_prova"
        Me.Rapporti_prova.Size = New System.Drawing.Size(874, 23)
        Me.Rapporti_prova.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Rapporti_prova.TabIndex = 10
        Me.Rapporti_prova.Text = "rapporti di prova e/o rapporti di classificazione o di valutazione per prodotti n" & _
            "on omologati e non marcati CE"
        '
        'Corretta_posa
        '
        Me.Corretta_posa.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Corretta_posa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Corretta_posa.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Corretta_posa.ForeColor = System.Drawing.Color.Black
        Me.Corretta_posa.Location = New System.Drawing.Point(14, 772)
        Me.Corretta_posa.Name = "Corretta_posa"
        Me.Corretta_posa.Size = New System.Drawing.Size(874, 23)
        Me.Corretta_posa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Corretta_posa.TabIndex = 11
        Me.Corretta_posa.Text = "dichiarazione di corretta posa in opera del prodotto redatta dall’installatore "
        '
        'Dop
        '
        Me.Dop.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Dop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Dop.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Dop.ForeColor = System.Drawing.Color.Black
        Me.Dop.Location = New System.Drawing.Point(14, 801)
        Me.Dop.Name = "Dop"
        Me.Dop.Size = New System.Drawing.Size(874, 23)
        Me.Dop.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Dop.TabIndex = 12
        Me.Dop.Text = "dichiarazione di prestazione (D.o.P) ai sensi del Regolamento Prodotti da Costruz" & _
            "ione n.305/2011"
        '
        'Altro_23
        '
        Me.Altro_23.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Altro_23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Altro_23.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.Altro_23.ForeColor = System.Drawing.Color.Black
        Me.Altro_23.Location = New System.Drawing.Point(14, 830)
        Me.Altro_23.Name = "Altro_23"
        Me.Altro_23.Size = New System.Drawing.Size(145, 23)
        Me.Altro_23.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Altro_23.TabIndex = 13
        Me.Altro_23.Text = "altro (specificare)"
        '
        'Altri_allegati
        '
        Me.Altri_allegati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Altri_allegati.Border.Class = "TextBoxBorder"
        Me.Altri_allegati.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Altri_allegati.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Altri_allegati.Location = New System.Drawing.Point(176, 832)
        Me.Altri_allegati.Name = "Altri_allegati"
        Me.Altri_allegati.PreventEnterBeep = True
        Me.Altri_allegati.Size = New System.Drawing.Size(712, 21)
        Me.Altri_allegati.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.SystemDefault
        Me.Altri_allegati.TabIndex = 14
        Me.Altri_allegati.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.Altri_allegati.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FullText
        Me.Altri_allegati.ValoreMaxValidazione = 0.0R
        Me.Altri_allegati.ValoreMinValidazione = 0.0R
        Me.Altri_allegati.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel12
        '
        '
        '
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(14, 3)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(876, 41)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel12.TabIndex = 142
        Me.LogicalLabel12.Text = "avendo preso visione delle informazioni e delle procedure fornite dal fornitore/p" & _
            "roduttore dei prodotti impiegati², avendo  verificato la corretta posa in opera " & _
            "dei prodotti stessi, "
        Me.LogicalLabel12.WordWrap = True
        '
        'LogicalLabel13
        '
        '
        '
        '
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(14, 892)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(876, 16)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel13.TabIndex = 143
        Me.LogicalLabel13.Text = "3 La dichiarazione deve riferirsi a gruppi di prodotti riconducibili ad un prodot" & _
            "to tipo. "
        Me.LogicalLabel13.WordWrap = True
        '
        'LogicalLabel14
        '
        '
        '
        '
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(14, 914)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(876, 16)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel14.TabIndex = 144
        Me.LogicalLabel14.Text = "4 Tali allegati, consegnati al titolare dell’attività, fanno parte del fascicolo d" & _
            "a rendere disponibile presso l’indirizzo indicato nella Segnalazione Certificata " & _
            "di Inizio Attività. "
        Me.LogicalLabel14.WordWrap = True
        '
        'Data_DICH_PROD
        '
        Me.Data_DICH_PROD.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.Data_DICH_PROD.Calendar.AllowMultipleSelection = False
        Me.Data_DICH_PROD.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_DICH_PROD.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_DICH_PROD.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_DICH_PROD.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_DICH_PROD.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_DICH_PROD.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_DICH_PROD.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_DICH_PROD.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_DICH_PROD.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_DICH_PROD.Calendar.Iso8601CalenderFormat = False
        Me.Data_DICH_PROD.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_DICH_PROD.Calendar.Name = "monthCalendar"
        Me.Data_DICH_PROD.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_DICH_PROD.Calendar.TabIndex = 0
        Me.Data_DICH_PROD.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_DICH_PROD.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_DICH_PROD.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_DICH_PROD.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_DICH_PROD.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_DICH_PROD.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_DICH_PROD.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_DICH_PROD.Calendar.NoneButton.Text = "Svuota"
        Me.Data_DICH_PROD.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_DICH_PROD.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_DICH_PROD.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_DICH_PROD.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_DICH_PROD.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_DICH_PROD.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_DICH_PROD.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_DICH_PROD.Calendar.TodayButton.Text = "Oggi"
        Me.Data_DICH_PROD.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_DICH_PROD.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_DICH_PROD.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_DICH_PROD.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_DICH_PROD.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_DICH_PROD.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_DICH_PROD.DropDownImage = Nothing
        Me.Data_DICH_PROD.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_DICH_PROD.EnableNullDate = False
        Me.Data_DICH_PROD.FlatDropButton = True
        Me.Data_DICH_PROD.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_DICH_PROD.ForeColor = System.Drawing.Color.Black
        Me.Data_DICH_PROD.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_DICH_PROD.Location = New System.Drawing.Point(53, 189)
        Me.Data_DICH_PROD.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_DICH_PROD.MinValue = New Date(CType(0, Long))
        Me.Data_DICH_PROD.Name = "Data_DICH_PROD"
        Me.Data_DICH_PROD.NoneButtonVisible = False
        Me.Data_DICH_PROD.NullString = "__ / __ / ____"
        Me.Data_DICH_PROD.ShowCheckBox = False
        Me.Data_DICH_PROD.Size = New System.Drawing.Size(94, 21)
        Me.Data_DICH_PROD.Spacing = 1
        Me.Data_DICH_PROD.TabIndex = 145
        Me.Data_DICH_PROD.UseCurrentCulture = True
        Me.Data_DICH_PROD.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        '
        '
        '
        Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(14, 189)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel15.TabIndex = 146
        Me.LogicalLabel15.Text = "Data"
        '
        'ctrPIN23_A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data_DICH_PROD)
        Me.Controls.Add(Me.LogicalLabel15)
        Me.Controls.Add(Me.Altri_allegati)
        Me.Controls.Add(Me.LogicalLabel14)
        Me.Controls.Add(Me.LogicalLabel13)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.Altro_23)
        Me.Controls.Add(Me.Dop)
        Me.Controls.Add(Me.Corretta_posa)
        Me.Controls.Add(Me.Rapporti_prova)
        Me.Controls.Add(Me.Prova)
        Me.Controls.Add(Me.Copia_CE)
        Me.Controls.Add(Me.Dic_conformita)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.Dati_Commerciali)
        Me.Controls.Add(Me.Classe_Resistenza)
        Me.Controls.Add(Me.Classe_Reazione)
        Me.Controls.Add(Me.Numero_Identificativo)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.LogicalLabel21)
        Me.Controls.Add(Me.Tavole_Certificazione)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Pagine_Certificazione)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrPIN23_A"
        Me.Size = New System.Drawing.Size(905, 935)
        CType(Me.Data_DICH_PROD.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_DICH_PROD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents Tavole_Certificazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Pagine_Certificazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel21 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Numero_Identificativo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Classe_Reazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Classe_Resistenza As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Dati_Commerciali As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Dic_conformita As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Copia_CE As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Prova As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Rapporti_prova As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Corretta_posa As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Dop As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Altro_23 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Altri_allegati As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_DICH_PROD As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents LogicalLabel15 As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
