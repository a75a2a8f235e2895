<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDeroga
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
        Me.lblCaratteristiche = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblMisure = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblValutazione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtMisure = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.txtValutazione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.txtCaratteristiche = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.tbl = New System.Windows.Forms.TableLayoutPanel
        Me.txtDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.lblDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblDeroga = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCaratteristiche
        '
        Me.lblCaratteristiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCaratteristiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCaratteristiche.Location = New System.Drawing.Point(0, 115)
        Me.lblCaratteristiche.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCaratteristiche.Name = "lblCaratteristiche"
        Me.lblCaratteristiche.Size = New System.Drawing.Size(245, 29)
        Me.lblCaratteristiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblCaratteristiche.TabIndex = 3
        Me.lblCaratteristiche.Text = "Caratteristiche e/o vincoli esistenti"
        Me.lblCaratteristiche.WordWrap = True
        '
        'lblMisure
        '
        Me.lblMisure.BackgroundStyle.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BorderColor
        Me.lblMisure.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblMisure.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMisure.Location = New System.Drawing.Point(490, 115)
        Me.lblMisure.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMisure.Name = "lblMisure"
        Me.lblMisure.Size = New System.Drawing.Size(247, 20)
        Me.lblMisure.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblMisure.TabIndex = 7
        Me.lblMisure.Text = "Misure tecniche per compensare il rischio aggiuntivo"
        Me.lblMisure.WordWrap = True
        '
        'lblValutazione
        '
        Me.lblValutazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblValutazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblValutazione.Location = New System.Drawing.Point(245, 115)
        Me.lblValutazione.Margin = New System.Windows.Forms.Padding(0)
        Me.lblValutazione.Name = "lblValutazione"
        Me.lblValutazione.Size = New System.Drawing.Size(245, 20)
        Me.lblValutazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblValutazione.TabIndex = 5
        Me.lblValutazione.Text = "Valutazione del rischio aggiuntivo"
        Me.lblValutazione.WordWrap = True
        '
        'txtMisure
        '
        Me.txtMisure.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtMisure.Border.Class = "TextBoxBorder"
        Me.txtMisure.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMisure.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMisure.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMisure.Location = New System.Drawing.Point(490, 144)
        Me.txtMisure.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMisure.Multiline = True
        Me.txtMisure.Name = "txtMisure"
        Me.txtMisure.PreventEnterBeep = True
        Me.txtMisure.Size = New System.Drawing.Size(247, 60)
        Me.txtMisure.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Qualsiasi
        Me.txtMisure.TabIndex = 8
        Me.txtMisure.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.txtMisure.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico_Senza_Punteggiatura
        Me.txtMisure.ValoreMaxValidazione = 0.0R
        Me.txtMisure.ValoreMinValidazione = 0.0R
        Me.txtMisure.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtValutazione
        '
        Me.txtValutazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtValutazione.Border.Class = "TextBoxBorder"
        Me.txtValutazione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtValutazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtValutazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtValutazione.Location = New System.Drawing.Point(245, 144)
        Me.txtValutazione.Margin = New System.Windows.Forms.Padding(0)
        Me.txtValutazione.Multiline = True
        Me.txtValutazione.Name = "txtValutazione"
        Me.txtValutazione.PreventEnterBeep = True
        Me.txtValutazione.Size = New System.Drawing.Size(245, 60)
        Me.txtValutazione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Qualsiasi
        Me.txtValutazione.TabIndex = 6
        Me.txtValutazione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.txtValutazione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico_Senza_Punteggiatura
        Me.txtValutazione.ValoreMaxValidazione = 0.0R
        Me.txtValutazione.ValoreMinValidazione = 0.0R
        Me.txtValutazione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtCaratteristiche
        '
        Me.txtCaratteristiche.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtCaratteristiche.Border.Class = "TextBoxBorder"
        Me.txtCaratteristiche.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCaratteristiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCaratteristiche.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCaratteristiche.Location = New System.Drawing.Point(0, 144)
        Me.txtCaratteristiche.Margin = New System.Windows.Forms.Padding(0)
        Me.txtCaratteristiche.Multiline = True
        Me.txtCaratteristiche.Name = "txtCaratteristiche"
        Me.txtCaratteristiche.PreventEnterBeep = True
        Me.txtCaratteristiche.Size = New System.Drawing.Size(245, 60)
        Me.txtCaratteristiche.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Qualsiasi
        Me.txtCaratteristiche.TabIndex = 4
        Me.txtCaratteristiche.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.txtCaratteristiche.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico_Senza_Punteggiatura
        Me.txtCaratteristiche.ValoreMaxValidazione = 0.0R
        Me.txtCaratteristiche.ValoreMinValidazione = 0.0R
        Me.txtCaratteristiche.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tbl.Controls.Add(Me.txtCaratteristiche, 0, 5)
        Me.tbl.Controls.Add(Me.txtValutazione, 1, 5)
        Me.tbl.Controls.Add(Me.txtMisure, 2, 5)
        Me.tbl.Controls.Add(Me.lblValutazione, 1, 4)
        Me.tbl.Controls.Add(Me.lblMisure, 2, 4)
        Me.tbl.Controls.Add(Me.lblCaratteristiche, 0, 4)
        Me.tbl.Controls.Add(Me.txtDescrizione, 0, 2)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 1)
        Me.tbl.Controls.Add(Me.lblDeroga, 0, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 6
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.Size = New System.Drawing.Size(737, 204)
        Me.tbl.TabIndex = 0
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.txtDescrizione, 3)
        Me.txtDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDescrizione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDescrizione.Location = New System.Drawing.Point(0, 58)
        Me.txtDescrizione.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(737, 42)
        Me.txtDescrizione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Qualsiasi
        Me.txtDescrizione.TabIndex = 2
        Me.txtDescrizione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.txtDescrizione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Alfanumerico_Senza_Punteggiatura
        Me.txtDescrizione.ValoreMaxValidazione = 0.0R
        Me.txtDescrizione.ValoreMinValidazione = 0.0R
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblDescrizione
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblDescrizione, 3)
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescrizione.Location = New System.Drawing.Point(0, 29)
        Me.lblDescrizione.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(737, 29)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDescrizione.TabIndex = 1
        Me.lblDescrizione.Text = "Descrizione della situazione da derogare"
        Me.lblDescrizione.WordWrap = True
        '
        'lblDeroga
        '
        Me.lblDeroga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblDeroga, 3)
        Me.lblDeroga.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeroga.Location = New System.Drawing.Point(0, 0)
        Me.lblDeroga.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeroga.Name = "lblDeroga"
        Me.lblDeroga.Size = New System.Drawing.Size(737, 29)
        Me.lblDeroga.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDeroga.TabIndex = 0
        Me.lblDeroga.Text = "Viste le indicazioni riportate, risulta necessario presentare istanza di DEROGA al" & _
            "l'articolo/punto"
        Me.lblDeroga.WordWrap = True
        '
        'ctr74_Deroga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctr74_Deroga"
        Me.Size = New System.Drawing.Size(737, 262)
        Me.tbl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblCaratteristiche As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblMisure As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblValutazione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtMisure As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents txtValutazione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents txtCaratteristiche As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents txtDescrizione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblDescrizione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents lblDeroga As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
