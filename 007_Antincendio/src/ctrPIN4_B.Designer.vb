<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN4_B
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Deroga_Caratteristiche = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Valutazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Misure = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Descrizione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_NAttivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Disposizione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Articolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.SuspendLayout()
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(16, 33)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(71, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 50
        Me.LogicalLabel2.Text = "Attività n. "
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(16, 58)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(94, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 51
        Me.LogicalLabel1.Text = "Disposizione "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(16, 83)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(94, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 52
        Me.LogicalLabel3.Text = "Articolo/Punto"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(310, 6)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(267, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 53
        Me.LogicalLabel4.Text = "Descrizione della situazione da derogare"
        '
        'LogicalLabel5
        '
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 121)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(285, 55)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 54
        Me.LogicalLabel5.Text = "Caratteristiche e/o vincoli esistenti che comportano l’impossibilità di ottemperar" & _
            "e alle disposizioni normative "
        Me.LogicalLabel5.WordWrap = True
        '
        'LogicalLabel6
        '
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(310, 121)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(283, 55)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 55
        Me.LogicalLabel6.Text = "Valutazione del rischio aggiuntivo conseguente alla mancata osservanza delle disp" & _
            "osizioni cui si intende derogare"
        Me.LogicalLabel6.WordWrap = True
        '
        'LogicalLabel7
        '
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(604, 121)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(285, 36)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 56
        Me.LogicalLabel7.Text = "Misure tecniche che si ritengono idonee a compensare il rischio aggiuntivo "
        Me.LogicalLabel7.WordWrap = True
        '
        'Deroga_Caratteristiche
        '
        Me.Deroga_Caratteristiche.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Caratteristiche.Border.Class = "TextBoxBorder"
        Me.Deroga_Caratteristiche.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Caratteristiche.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Caratteristiche.Location = New System.Drawing.Point(15, 182)
        Me.Deroga_Caratteristiche.Multiline = True
        Me.Deroga_Caratteristiche.Name = "Deroga_Caratteristiche"
        Me.Deroga_Caratteristiche.PreventEnterBeep = True
        Me.Deroga_Caratteristiche.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Deroga_Caratteristiche.Size = New System.Drawing.Size(285, 191)
        Me.Deroga_Caratteristiche.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Caratteristiche.TabIndex = 4
        Me.Deroga_Caratteristiche.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Caratteristiche.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Caratteristiche.ValoreMaxValidazione = 0R
        Me.Deroga_Caratteristiche.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Caratteristiche.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Caratteristiche.WatermarkText = "N.B.: " & Global.Microsoft.VisualBasic.ChrW(9) & "inserire solo descrizione sintetica: in allegato produrre relazione detta" & _
            "gliata "
        '
        'Deroga_Valutazione
        '
        Me.Deroga_Valutazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Valutazione.Border.Class = "TextBoxBorder"
        Me.Deroga_Valutazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Valutazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Valutazione.Location = New System.Drawing.Point(310, 182)
        Me.Deroga_Valutazione.Multiline = True
        Me.Deroga_Valutazione.Name = "Deroga_Valutazione"
        Me.Deroga_Valutazione.PreventEnterBeep = True
        Me.Deroga_Valutazione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Deroga_Valutazione.Size = New System.Drawing.Size(285, 191)
        Me.Deroga_Valutazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Valutazione.TabIndex = 5
        Me.Deroga_Valutazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Valutazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Valutazione.ValoreMaxValidazione = 0R
        Me.Deroga_Valutazione.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Valutazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Valutazione.WatermarkText = "N.B.: " & Global.Microsoft.VisualBasic.ChrW(9) & "inserire solo descrizione sintetica: in allegato produrre relazione detta" & _
            "gliata "
        '
        'Deroga_Misure
        '
        Me.Deroga_Misure.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Misure.Border.Class = "TextBoxBorder"
        Me.Deroga_Misure.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Misure.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Misure.Location = New System.Drawing.Point(604, 182)
        Me.Deroga_Misure.Multiline = True
        Me.Deroga_Misure.Name = "Deroga_Misure"
        Me.Deroga_Misure.PreventEnterBeep = True
        Me.Deroga_Misure.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Deroga_Misure.Size = New System.Drawing.Size(285, 191)
        Me.Deroga_Misure.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Misure.TabIndex = 6
        Me.Deroga_Misure.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Misure.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Misure.ValoreMaxValidazione = 0R
        Me.Deroga_Misure.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Misure.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Misure.WatermarkText = "N.B.: " & Global.Microsoft.VisualBasic.ChrW(9) & "inserire solo descrizione sintetica: in allegato produrre relazione detta" & _
            "gliata "
        '
        'Deroga_Descrizione
        '
        Me.Deroga_Descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Descrizione.Border.Class = "TextBoxBorder"
        Me.Deroga_Descrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Descrizione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Descrizione.Location = New System.Drawing.Point(310, 31)
        Me.Deroga_Descrizione.Multiline = True
        Me.Deroga_Descrizione.Name = "Deroga_Descrizione"
        Me.Deroga_Descrizione.PreventEnterBeep = True
        Me.Deroga_Descrizione.Size = New System.Drawing.Size(579, 77)
        Me.Deroga_Descrizione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Descrizione.TabIndex = 3
        Me.Deroga_Descrizione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Descrizione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Descrizione.ValoreMaxValidazione = 0R
        Me.Deroga_Descrizione.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Descrizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Deroga_NAttivita
        '
        Me.Deroga_NAttivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_NAttivita.Border.Class = "TextBoxBorder"
        Me.Deroga_NAttivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_NAttivita.Enabled = False
        Me.Deroga_NAttivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_NAttivita.Location = New System.Drawing.Point(121, 31)
        Me.Deroga_NAttivita.Name = "Deroga_NAttivita"
        Me.Deroga_NAttivita.PreventEnterBeep = True
        Me.Deroga_NAttivita.Size = New System.Drawing.Size(180, 21)
        Me.Deroga_NAttivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_NAttivita.TabIndex = 0
        Me.Deroga_NAttivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_NAttivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_NAttivita.ValoreMaxValidazione = 0R
        Me.Deroga_NAttivita.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_NAttivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Deroga_Disposizione
        '
        Me.Deroga_Disposizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Disposizione.Border.Class = "TextBoxBorder"
        Me.Deroga_Disposizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Disposizione.Enabled = False
        Me.Deroga_Disposizione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Disposizione.Location = New System.Drawing.Point(121, 60)
        Me.Deroga_Disposizione.Name = "Deroga_Disposizione"
        Me.Deroga_Disposizione.PreventEnterBeep = True
        Me.Deroga_Disposizione.Size = New System.Drawing.Size(180, 21)
        Me.Deroga_Disposizione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Disposizione.TabIndex = 1
        Me.Deroga_Disposizione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Disposizione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Disposizione.ValoreMaxValidazione = 0R
        Me.Deroga_Disposizione.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Disposizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Disposizione.WatermarkText = "legge,decreto ecc."
        '
        'Deroga_Articolo
        '
        Me.Deroga_Articolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Articolo.Border.Class = "TextBoxBorder"
        Me.Deroga_Articolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Articolo.Enabled = False
        Me.Deroga_Articolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Articolo.Location = New System.Drawing.Point(121, 87)
        Me.Deroga_Articolo.Name = "Deroga_Articolo"
        Me.Deroga_Articolo.PreventEnterBeep = True
        Me.Deroga_Articolo.Size = New System.Drawing.Size(180, 21)
        Me.Deroga_Articolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.Deroga_Articolo.TabIndex = 2
        Me.Deroga_Articolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Normale
        Me.Deroga_Articolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Normale
        Me.Deroga_Articolo.ValoreMaxValidazione = 0R
        Me.Deroga_Articolo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Deroga_Articolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'ctrPIN4_B
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Deroga_Articolo)
        Me.Controls.Add(Me.Deroga_Disposizione)
        Me.Controls.Add(Me.Deroga_NAttivita)
        Me.Controls.Add(Me.Deroga_Descrizione)
        Me.Controls.Add(Me.Deroga_Misure)
        Me.Controls.Add(Me.Deroga_Valutazione)
        Me.Controls.Add(Me.Deroga_Caratteristiche)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Name = "ctrPIN4_B"
        Me.Size = New System.Drawing.Size(905, 382)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Deroga_Caratteristiche As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Valutazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Misure As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Descrizione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_NAttivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Disposizione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Articolo As LOGICAL_ControlliBase.Controlli.LogicalTextBox

End Class
