<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN5_B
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
        Me.ubicazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.tipo_intervento = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.info_generali_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.comunicazioni_separazioni = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.accesso_mezi_soccorso = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.caratteristiche_costruttive = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.resistenza_fuoco = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.reazione_fuoco = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.compartimentazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.vie_esodo = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.controllo_fumi = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.aree_impianti = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_elettrici = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.illuminazione_sicurezza = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_estinzione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.impianti_rivelazione = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.segnaletica_di_sicurezza = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.altro = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.altro_specifica = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Numero_documenti2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Numero_documenti_1 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.indicazioni_prevenzione_incendi = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
        '
        'ubicazione
        '
        Me.ubicazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ubicazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ubicazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.ubicazione.ForeColor = System.Drawing.Color.Black
        Me.ubicazione.Location = New System.Drawing.Point(24, 38)
        Me.ubicazione.Name = "ubicazione"
        Me.ubicazione.Size = New System.Drawing.Size(865, 23)
        Me.ubicazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ubicazione.TabIndex = 0
        Me.ubicazione.Text = "ubicazione;"
        '
        'tipo_intervento
        '
        Me.tipo_intervento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.tipo_intervento.Border.Class = "TextBoxBorder"
        Me.tipo_intervento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tipo_intervento.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.tipo_intervento.Location = New System.Drawing.Point(15, 787)
        Me.tipo_intervento.Multiline = True
        Me.tipo_intervento.Name = "tipo_intervento"
        Me.tipo_intervento.PreventEnterBeep = True
        Me.tipo_intervento.Size = New System.Drawing.Size(874, 147)
        Me.tipo_intervento.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.tipo_intervento.TabIndex = 18
        Me.tipo_intervento.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.tipo_intervento.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.tipo_intervento.ValoreMaxValidazione = 0.0R
        Me.tipo_intervento.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.tipo_intervento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 762)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(410, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 25
        Me.LogicalLabel1.Text = "b) INDICAZIONI DEL TIPO DI INTERVENTO IN PROGETTO "
        '
        'Label1
        '
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 565)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(859, 38)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "a) INFORMAZIONI GENERALI SULL'ATTIVITÀ PRINCIPALE E SULLE EVENTUALI ATTIVITÀ  SEC" & _
    "ONDARIE SOGGETTE A CONTROLLO DI PREVENZIONE INCENDI  "
        Me.Label1.WordWrap = True
        '
        'info_generali_attivita
        '
        Me.info_generali_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.info_generali_attivita.Border.Class = "TextBoxBorder"
        Me.info_generali_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.info_generali_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.info_generali_attivita.Location = New System.Drawing.Point(15, 609)
        Me.info_generali_attivita.Multiline = True
        Me.info_generali_attivita.Name = "info_generali_attivita"
        Me.info_generali_attivita.PreventEnterBeep = True
        Me.info_generali_attivita.Size = New System.Drawing.Size(874, 147)
        Me.info_generali_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.info_generali_attivita.TabIndex = 17
        Me.info_generali_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.info_generali_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.info_generali_attivita.ValoreMaxValidazione = 0.0R
        Me.info_generali_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.info_generali_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel11
        '
        '
        '
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(15, 530)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(874, 18)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 177
        Me.LogicalLabel11.Text = "INFORMAZIONI GENERALI"
        Me.LogicalLabel11.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LogicalLabel2
        '
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 12)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(859, 20)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 178
        Me.LogicalLabel2.Text = "L’istanza è limitata ai seguenti aspetti di prevenzione incendi: (barrare una o p" & _
    "iù caselle)"
        Me.LogicalLabel2.WordWrap = True
        '
        'comunicazioni_separazioni
        '
        Me.comunicazioni_separazioni.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.comunicazioni_separazioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.comunicazioni_separazioni.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.comunicazioni_separazioni.ForeColor = System.Drawing.Color.Black
        Me.comunicazioni_separazioni.Location = New System.Drawing.Point(24, 67)
        Me.comunicazioni_separazioni.Name = "comunicazioni_separazioni"
        Me.comunicazioni_separazioni.Size = New System.Drawing.Size(865, 23)
        Me.comunicazioni_separazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.comunicazioni_separazioni.TabIndex = 1
        Me.comunicazioni_separazioni.Text = "comunicazioni e separazioni;"
        '
        'accesso_mezi_soccorso
        '
        Me.accesso_mezi_soccorso.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.accesso_mezi_soccorso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.accesso_mezi_soccorso.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.accesso_mezi_soccorso.ForeColor = System.Drawing.Color.Black
        Me.accesso_mezi_soccorso.Location = New System.Drawing.Point(24, 96)
        Me.accesso_mezi_soccorso.Name = "accesso_mezi_soccorso"
        Me.accesso_mezi_soccorso.Size = New System.Drawing.Size(865, 23)
        Me.accesso_mezi_soccorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.accesso_mezi_soccorso.TabIndex = 2
        Me.accesso_mezi_soccorso.Text = "accesso all‘area ed accostamento dei mezzi di soccorso;"
        '
        'caratteristiche_costruttive
        '
        Me.caratteristiche_costruttive.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.caratteristiche_costruttive.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.caratteristiche_costruttive.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.caratteristiche_costruttive.ForeColor = System.Drawing.Color.Black
        Me.caratteristiche_costruttive.Location = New System.Drawing.Point(24, 125)
        Me.caratteristiche_costruttive.Name = "caratteristiche_costruttive"
        Me.caratteristiche_costruttive.Size = New System.Drawing.Size(865, 23)
        Me.caratteristiche_costruttive.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.caratteristiche_costruttive.TabIndex = 3
        Me.caratteristiche_costruttive.Text = "caratteristiche costruttive e lay-out (distanziamenti, separazioni, isolamento);"
        '
        'resistenza_fuoco
        '
        Me.resistenza_fuoco.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.resistenza_fuoco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.resistenza_fuoco.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.resistenza_fuoco.ForeColor = System.Drawing.Color.Black
        Me.resistenza_fuoco.Location = New System.Drawing.Point(24, 154)
        Me.resistenza_fuoco.Name = "resistenza_fuoco"
        Me.resistenza_fuoco.Size = New System.Drawing.Size(865, 23)
        Me.resistenza_fuoco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.resistenza_fuoco.TabIndex = 4
        Me.resistenza_fuoco.Text = "resistenza al fuoco;"
        '
        'reazione_fuoco
        '
        Me.reazione_fuoco.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.reazione_fuoco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.reazione_fuoco.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.reazione_fuoco.ForeColor = System.Drawing.Color.Black
        Me.reazione_fuoco.Location = New System.Drawing.Point(24, 183)
        Me.reazione_fuoco.Name = "reazione_fuoco"
        Me.reazione_fuoco.Size = New System.Drawing.Size(865, 23)
        Me.reazione_fuoco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.reazione_fuoco.TabIndex = 5
        Me.reazione_fuoco.Text = "reazione al fuoco;"
        '
        'compartimentazione
        '
        Me.compartimentazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.compartimentazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.compartimentazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.compartimentazione.ForeColor = System.Drawing.Color.Black
        Me.compartimentazione.Location = New System.Drawing.Point(24, 212)
        Me.compartimentazione.Name = "compartimentazione"
        Me.compartimentazione.Size = New System.Drawing.Size(865, 23)
        Me.compartimentazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.compartimentazione.TabIndex = 6
        Me.compartimentazione.Text = "compartimentazione;"
        '
        'vie_esodo
        '
        Me.vie_esodo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.vie_esodo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.vie_esodo.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.vie_esodo.ForeColor = System.Drawing.Color.Black
        Me.vie_esodo.Location = New System.Drawing.Point(24, 241)
        Me.vie_esodo.Name = "vie_esodo"
        Me.vie_esodo.Size = New System.Drawing.Size(865, 23)
        Me.vie_esodo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.vie_esodo.TabIndex = 7
        Me.vie_esodo.Text = "vie esodo;"
        '
        'controllo_fumi
        '
        Me.controllo_fumi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.controllo_fumi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.controllo_fumi.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.controllo_fumi.ForeColor = System.Drawing.Color.Black
        Me.controllo_fumi.Location = New System.Drawing.Point(24, 270)
        Me.controllo_fumi.Name = "controllo_fumi"
        Me.controllo_fumi.Size = New System.Drawing.Size(865, 23)
        Me.controllo_fumi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.controllo_fumi.TabIndex = 8
        Me.controllo_fumi.Text = "sistema di controllo dei fumi naturale o meccanico;"
        '
        'aree_impianti
        '
        Me.aree_impianti.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.aree_impianti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.aree_impianti.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.aree_impianti.ForeColor = System.Drawing.Color.Black
        Me.aree_impianti.Location = New System.Drawing.Point(24, 299)
        Me.aree_impianti.Name = "aree_impianti"
        Me.aree_impianti.Size = New System.Drawing.Size(865, 23)
        Me.aree_impianti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.aree_impianti.TabIndex = 9
        Me.aree_impianti.Text = "aree ed impianti a rischio specifico;"
        '
        'impianti_elettrici
        '
        Me.impianti_elettrici.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.impianti_elettrici.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_elettrici.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_elettrici.ForeColor = System.Drawing.Color.Black
        Me.impianti_elettrici.Location = New System.Drawing.Point(24, 328)
        Me.impianti_elettrici.Name = "impianti_elettrici"
        Me.impianti_elettrici.Size = New System.Drawing.Size(865, 23)
        Me.impianti_elettrici.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_elettrici.TabIndex = 10
        Me.impianti_elettrici.Text = "impianti elettrici di sicurezza;"
        '
        'illuminazione_sicurezza
        '
        Me.illuminazione_sicurezza.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.illuminazione_sicurezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.illuminazione_sicurezza.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.illuminazione_sicurezza.ForeColor = System.Drawing.Color.Black
        Me.illuminazione_sicurezza.Location = New System.Drawing.Point(24, 357)
        Me.illuminazione_sicurezza.Name = "illuminazione_sicurezza"
        Me.illuminazione_sicurezza.Size = New System.Drawing.Size(865, 23)
        Me.illuminazione_sicurezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.illuminazione_sicurezza.TabIndex = 11
        Me.illuminazione_sicurezza.Text = "illuminazione di sicurezza;"
        '
        'impianti_estinzione
        '
        Me.impianti_estinzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.impianti_estinzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_estinzione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_estinzione.ForeColor = System.Drawing.Color.Black
        Me.impianti_estinzione.Location = New System.Drawing.Point(24, 386)
        Me.impianti_estinzione.Name = "impianti_estinzione"
        Me.impianti_estinzione.Size = New System.Drawing.Size(865, 23)
        Me.impianti_estinzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_estinzione.TabIndex = 12
        Me.impianti_estinzione.Text = "mezzi ed impianti di estinzione degli incendi;"
        '
        'impianti_rivelazione
        '
        Me.impianti_rivelazione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.impianti_rivelazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.impianti_rivelazione.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.impianti_rivelazione.ForeColor = System.Drawing.Color.Black
        Me.impianti_rivelazione.Location = New System.Drawing.Point(24, 416)
        Me.impianti_rivelazione.Name = "impianti_rivelazione"
        Me.impianti_rivelazione.Size = New System.Drawing.Size(865, 23)
        Me.impianti_rivelazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.impianti_rivelazione.TabIndex = 13
        Me.impianti_rivelazione.Text = "impianti di rivelazione, segnalazione e allarme;"
        '
        'segnaletica_di_sicurezza
        '
        Me.segnaletica_di_sicurezza.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.segnaletica_di_sicurezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.segnaletica_di_sicurezza.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.segnaletica_di_sicurezza.ForeColor = System.Drawing.Color.Black
        Me.segnaletica_di_sicurezza.Location = New System.Drawing.Point(24, 445)
        Me.segnaletica_di_sicurezza.Name = "segnaletica_di_sicurezza"
        Me.segnaletica_di_sicurezza.Size = New System.Drawing.Size(865, 23)
        Me.segnaletica_di_sicurezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.segnaletica_di_sicurezza.TabIndex = 14
        Me.segnaletica_di_sicurezza.Text = "segnaletica di sicurezza;"
        '
        'altro
        '
        Me.altro.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.altro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.altro.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.altro.ForeColor = System.Drawing.Color.Black
        Me.altro.Location = New System.Drawing.Point(24, 474)
        Me.altro.Name = "altro"
        Me.altro.Size = New System.Drawing.Size(144, 23)
        Me.altro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.altro.TabIndex = 15
        Me.altro.Text = "altro ( specificare)"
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
        Me.altro_specifica.Location = New System.Drawing.Point(174, 474)
        Me.altro_specifica.Name = "altro_specifica"
        Me.altro_specifica.PreventEnterBeep = True
        Me.altro_specifica.Size = New System.Drawing.Size(715, 21)
        Me.altro_specifica.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.altro_specifica.TabIndex = 16
        Me.altro_specifica.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.altro_specifica.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.altro_specifica.ValoreMaxValidazione = 0.0R
        Me.altro_specifica.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.altro_specifica.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.Numero_documenti2.Location = New System.Drawing.Point(355, 1197)
        Me.Numero_documenti2.Name = "Numero_documenti2"
        Me.Numero_documenti2.PreventEnterBeep = True
        Me.Numero_documenti2.Size = New System.Drawing.Size(96, 21)
        Me.Numero_documenti2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Numero_documenti2.TabIndex = 21
        Me.Numero_documenti2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.Numero_documenti2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.Numero_documenti2.ValoreMaxValidazione = 0.0R
        Me.Numero_documenti2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Numero_documenti2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.Numero_documenti_1.Location = New System.Drawing.Point(355, 1172)
        Me.Numero_documenti_1.Name = "Numero_documenti_1"
        Me.Numero_documenti_1.PreventEnterBeep = True
        Me.Numero_documenti_1.Size = New System.Drawing.Size(96, 21)
        Me.Numero_documenti_1.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.Numero_documenti_1.TabIndex = 20
        Me.Numero_documenti_1.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.Numero_documenti_1.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.Numero_documenti_1.ValoreMaxValidazione = 0.0R
        Me.Numero_documenti_1.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Numero_documenti_1.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(259, 1199)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(79, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 201
        Me.LogicalLabel7.Text = "n. elaborati:"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(259, 1174)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(75, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 200
        Me.LogicalLabel6.Text = "n. fascicoli:"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(115, 1199)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(104, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 199
        Me.LogicalLabel5.Text = "Elaborati grafici"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(115, 1174)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(126, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 198
        Me.LogicalLabel4.Text = "Relazione tecnica "
        '
        'LogicalLabel3
        '
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 1128)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 197
        Me.LogicalLabel3.Text = "Allega i seguenti documenti tecnici di progetto²,  debitamente firmati, conformi " & _
    "a quanto previsto dall’Allegato I³ al Decreto del Ministro dell’Interno del 7-8-" & _
    "2012:"
        Me.LogicalLabel3.WordWrap = True
        '
        'indicazioni_prevenzione_incendi
        '
        Me.indicazioni_prevenzione_incendi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.indicazioni_prevenzione_incendi.Border.Class = "TextBoxBorder"
        Me.indicazioni_prevenzione_incendi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.indicazioni_prevenzione_incendi.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.indicazioni_prevenzione_incendi.Location = New System.Drawing.Point(15, 965)
        Me.indicazioni_prevenzione_incendi.Multiline = True
        Me.indicazioni_prevenzione_incendi.Name = "indicazioni_prevenzione_incendi"
        Me.indicazioni_prevenzione_incendi.PreventEnterBeep = True
        Me.indicazioni_prevenzione_incendi.Size = New System.Drawing.Size(874, 147)
        Me.indicazioni_prevenzione_incendi.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuno
        Me.indicazioni_prevenzione_incendi.TabIndex = 19
        Me.indicazioni_prevenzione_incendi.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.ArrotondaTermini
        Me.indicazioni_prevenzione_incendi.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.[Default]
        Me.indicazioni_prevenzione_incendi.ValoreMaxValidazione = 0.0R
        Me.indicazioni_prevenzione_incendi.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.indicazioni_prevenzione_incendi.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 940)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(661, 19)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 203
        Me.LogicalLabel8.Text = "c) INDICAZIONI RELATIVE AGLI ASPETTI DI PREVENZIONE INCENDI OGGETTO DELL’ISTANZA"
        '
        'ctrPIN5_B
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.indicazioni_prevenzione_incendi)
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Numero_documenti2)
        Me.Controls.Add(Me.Numero_documenti_1)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.altro_specifica)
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
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.ubicazione)
        Me.Controls.Add(Me.tipo_intervento)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.info_generali_attivita)
        Me.Name = "ctrPIN5_B"
        Me.Size = New System.Drawing.Size(905, 1230)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ubicazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents tipo_intervento As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents info_generali_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents comunicazioni_separazioni As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents accesso_mezi_soccorso As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents caratteristiche_costruttive As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents resistenza_fuoco As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents reazione_fuoco As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents compartimentazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents vie_esodo As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents controllo_fumi As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents aree_impianti As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_elettrici As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents illuminazione_sicurezza As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_estinzione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents impianti_rivelazione As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents segnaletica_di_sicurezza As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents altro As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents altro_specifica As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Numero_documenti2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Numero_documenti_1 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents indicazioni_prevenzione_incendi As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
