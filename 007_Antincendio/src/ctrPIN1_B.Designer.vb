<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN1_B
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN1_B))
        Me.Informazioni_Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Informazioni_Progetto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.RTV = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Deroga_nFascicoli = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_nElaborati = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
        '
        'Informazioni_Attivita
        '
        Me.Informazioni_Attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Informazioni_Attivita.Border.Class = "TextBoxBorder"
        Me.Informazioni_Attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Informazioni_Attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Informazioni_Attivita.Location = New System.Drawing.Point(15, 60)
        Me.Informazioni_Attivita.Multiline = True
        Me.Informazioni_Attivita.Name = "Informazioni_Attivita"
        '
        '
        '
        Me.Informazioni_Attivita.PreventEnterBeep = True
        Me.Informazioni_Attivita.Size = New System.Drawing.Size(874, 147)
        Me.Informazioni_Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Libero_con_separatore_delle_migliaia
        Me.Informazioni_Attivita.TabIndex = 1
        Me.Informazioni_Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Informazioni_Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Qualsiasi_testo
        Me.Informazioni_Attivita.ValoreMaxValidazione = 0.0R
        Me.Informazioni_Attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Informazioni_Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Label1
        '
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(859, 38)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "a) INFORMAZIONI GENERALI SULL'ATTIVITÀ PRINCIPALE E SULLE EVENTUALI ATTIVITÀ " & _
    " SECONDARIE SOGGETTE A CONTROLLO DI PREVENZIONE INCENDI  "
        Me.Label1.WordWrap = True
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 213)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(410, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel1.TabIndex = 14
        Me.LogicalLabel1.Text = "b) INDICAZIONI DEL TIPO DI INTERVENTO IN PROGETTO "
        '
        'Informazioni_Progetto
        '
        Me.Informazioni_Progetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Informazioni_Progetto.Border.Class = "TextBoxBorder"
        Me.Informazioni_Progetto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Informazioni_Progetto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Informazioni_Progetto.Location = New System.Drawing.Point(15, 238)
        Me.Informazioni_Progetto.Multiline = True
        Me.Informazioni_Progetto.Name = "Informazioni_Progetto"
        '
        '
        '
        Me.Informazioni_Progetto.PreventEnterBeep = True
        Me.Informazioni_Progetto.Size = New System.Drawing.Size(874, 147)
        Me.Informazioni_Progetto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Libero_con_separatore_delle_migliaia
        Me.Informazioni_Progetto.TabIndex = 2
        Me.Informazioni_Progetto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Informazioni_Progetto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Qualsiasi_testo
        Me.Informazioni_Progetto.ValoreMaxValidazione = 0.0R
        Me.Informazioni_Progetto.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Informazioni_Progetto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel2
        '
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 391)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(859, 37)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel2.TabIndex = 16
        Me.LogicalLabel2.Text = "c) NEL PROGETTO SI È FATTO RICORSO, ANCHE PER UNA SOLA ATTIVITÀ (BARRARE CON  S" & _
    "OLAMENTE IN CASO AFFERMATIVO):"
        Me.LogicalLabel2.WordWrap = True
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
        Me.RTV.Location = New System.Drawing.Point(15, 434)
        Me.RTV.Name = "RTV"
        Me.RTV.Size = New System.Drawing.Size(874, 41)
        Me.RTV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RTV.TabIndex = 3
        Me.RTV.Text = "ALLE NORME TECNICHE ALLEGATE AL DECRETO DEL MINISTRO DELL’INTERNO 3 AGOSTO 2015" & _
    " (RTO) E/O ALLE REGOLE TECNICHE VERTICALI DELLA SEZIONE V (RTV) DELLO STESSO DEC" & _
    "RETO.  "
        '
        'LogicalLabel3
        '
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 481)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(874, 31)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel3.TabIndex = 18
        Me.LogicalLabel3.Text = "Allega i seguenti documenti tecnici di progetto²,  debitamente firmati, conformi " & _
    "a quanto previsto dall’Allegato I³ al Decreto del Ministro dell’Interno del 7-8" & _
    "-2012:"
        Me.LogicalLabel3.WordWrap = True
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(115, 527)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(126, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel4.TabIndex = 19
        Me.LogicalLabel4.Text = "Relazione tecnica "
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(115, 552)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(104, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel5.TabIndex = 20
        Me.LogicalLabel5.Text = "Elaborati grafici"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(259, 527)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(75, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel6.TabIndex = 21
        Me.LogicalLabel6.Text = "n. fascicoli:"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(259, 552)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(79, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel7.TabIndex = 22
        Me.LogicalLabel7.Text = "n. elaborati:"
        '
        'Deroga_nFascicoli
        '
        Me.Deroga_nFascicoli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_nFascicoli.Border.Class = "TextBoxBorder"
        Me.Deroga_nFascicoli.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_nFascicoli.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_nFascicoli.Location = New System.Drawing.Point(355, 525)
        Me.Deroga_nFascicoli.Name = "Deroga_nFascicoli"
        '
        '
        '
        Me.Deroga_nFascicoli.PreventEnterBeep = True
        Me.Deroga_nFascicoli.Size = New System.Drawing.Size(96, 21)
        Me.Deroga_nFascicoli.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Libero_con_separatore_delle_migliaia
        Me.Deroga_nFascicoli.TabIndex = 4
        Me.Deroga_nFascicoli.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga_nFascicoli.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Qualsiasi_testo
        Me.Deroga_nFascicoli.ValoreMaxValidazione = 0.0R
        Me.Deroga_nFascicoli.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga_nFascicoli.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Deroga_nElaborati
        '
        Me.Deroga_nElaborati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_nElaborati.Border.Class = "TextBoxBorder"
        Me.Deroga_nElaborati.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_nElaborati.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_nElaborati.Location = New System.Drawing.Point(355, 550)
        Me.Deroga_nElaborati.Name = "Deroga_nElaborati"
        '
        '
        '
        Me.Deroga_nElaborati.PreventEnterBeep = True
        Me.Deroga_nElaborati.Size = New System.Drawing.Size(96, 21)
        Me.Deroga_nElaborati.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Libero_con_separatore_delle_migliaia
        Me.Deroga_nElaborati.TabIndex = 5
        Me.Deroga_nElaborati.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga_nElaborati.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Qualsiasi_testo
        Me.Deroga_nElaborati.ValoreMaxValidazione = 0.0R
        Me.Deroga_nElaborati.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga_nElaborati.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel8
        '
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 589)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(874, 62)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel8.TabIndex = 43
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'ctrPIN1_B
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Deroga_nElaborati)
        Me.Controls.Add(Me.Deroga_nFascicoli)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.RTV)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Informazioni_Progetto)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Informazioni_Attivita)
        Me.Name = "ctrPIN1_B"
        Me.Size = New System.Drawing.Size(905, 657)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Informazioni_Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Informazioni_Progetto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents RTV As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Deroga_nFascicoli As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_nElaborati As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
End Class
