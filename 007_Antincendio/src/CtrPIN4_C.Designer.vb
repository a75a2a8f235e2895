<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN4_C
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN4_C))
        Me.RTV = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Deroga_nFascicoli = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_nElaborati = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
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
        Me.RTV.Location = New System.Drawing.Point(15, 40)
        Me.RTV.Name = "RTV"
        Me.RTV.Size = New System.Drawing.Size(869, 43)
        Me.RTV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RTV.TabIndex = 1
        Me.RTV.Text = "ALLE NORME TECNICHE ALLEGATE AL DECRETO DEL MINISTRO DELL’INTERNO 3 AGOSTO 2015 (" &
    "RTO) E/O ALLE REGOLE TECNICHE VERTICALI DELLA SEZIONE V (RTV) DELLO STESSO DECRET" &
    "O"
        '
        'LogicalLabel5
        '
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 89)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(869, 71)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel5.TabIndex = 55
        Me.LogicalLabel5.Text = resources.GetString("LogicalLabel5.Text")
        Me.LogicalLabel5.WordWrap = True
        '
        'LogicalLabel1
        '
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 15)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(601, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel1.TabIndex = 56
        Me.LogicalLabel1.Text = "NEL PROGETTO IN DEROGA SI È FATTO RICORSO, ANCHE PER UNA SOLA ATTIVITÀ"
        Me.LogicalLabel1.WordWrap = True
        '
        'LogicalLabel2
        '
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(374, 203)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(85, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel2.TabIndex = 57
        Me.LogicalLabel2.Text = "n. elaborati:"
        Me.LogicalLabel2.WordWrap = True
        '
        'LogicalLabel3
        '
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(374, 176)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(85, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel3.TabIndex = 58
        Me.LogicalLabel3.Text = "n. fascicoli:"
        Me.LogicalLabel3.WordWrap = True
        '
        'LogicalLabel4
        '
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(160, 203)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(140, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel4.TabIndex = 59
        Me.LogicalLabel4.Text = "- Elaborati grafici"
        Me.LogicalLabel4.WordWrap = True
        '
        'LogicalLabel6
        '
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(160, 176)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(140, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel6.TabIndex = 60
        Me.LogicalLabel6.Text = "- Relazione tecnica"
        Me.LogicalLabel6.WordWrap = True
        '
        'Deroga_nFascicoli
        '
        '
        '
        '
        Me.Deroga_nFascicoli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_nFascicoli.Border.Class = "TextBoxBorder"
        Me.Deroga_nFascicoli.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_nFascicoli.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_nFascicoli.Location = New System.Drawing.Point(465, 176)
        Me.Deroga_nFascicoli.Name = "Deroga_nFascicoli"
        Me.Deroga_nFascicoli.PreventEnterBeep = True
        Me.Deroga_nFascicoli.Size = New System.Drawing.Size(110, 21)
        Me.Deroga_nFascicoli.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.Deroga_nFascicoli.TabIndex = 63
        Me.Deroga_nFascicoli.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga_nFascicoli.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_nFascicoli.ValoreMaxValidazione = 0R
        Me.Deroga_nFascicoli.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_nFascicoli.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Deroga_nElaborati
        '
        '
        '
        '
        Me.Deroga_nElaborati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_nElaborati.Border.Class = "TextBoxBorder"
        Me.Deroga_nElaborati.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_nElaborati.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_nElaborati.Location = New System.Drawing.Point(465, 203)
        Me.Deroga_nElaborati.Name = "Deroga_nElaborati"
        Me.Deroga_nElaborati.PreventEnterBeep = True
        Me.Deroga_nElaborati.Size = New System.Drawing.Size(110, 21)
        Me.Deroga_nElaborati.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.Deroga_nElaborati.TabIndex = 64
        Me.Deroga_nElaborati.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga_nElaborati.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_nElaborati.ValoreMaxValidazione = 0R
        Me.Deroga_nElaborati.ValoreMinValidazione = 0R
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
        Me.LogicalLabel8.Location = New System.Drawing.Point(15, 247)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(876, 36)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel8.TabIndex = 83
        Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
        Me.LogicalLabel8.WordWrap = True
        '
        'ctrPIN4_C
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LogicalLabel8)
        Me.Controls.Add(Me.Deroga_nElaborati)
        Me.Controls.Add(Me.Deroga_nFascicoli)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.RTV)
        Me.Name = "ctrPIN4_C"
        Me.Size = New System.Drawing.Size(905, 288)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RTV As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Deroga_nFascicoli As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_nElaborati As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
