<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPreStampa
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
        Me.txtCAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtProvincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblIndirizzo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtIndirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtCivico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LookupComune = New TERMOLOG.Archivi.Lookup.LookupComune()
        Me.lblComune = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LookupCommittente = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.btnComm = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.lblComm = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LookupPRO = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.btnPRO = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.lblPRO = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
        '
        'txtCAP
        '
        Me.txtCAP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCAP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        Me.txtCAP.Location = New System.Drawing.Point(567, 40)
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.Size = New System.Drawing.Size(60, 21)
        Me.txtCAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtCAP.TabIndex = 5
        Me.txtCAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Tronca
        Me.txtCAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.txtCAP.ValoreMaxValidazione = 0R
        Me.txtCAP.ValoreMinValidazione = 0R
        '
        '
        '
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtProvincia
        '
        Me.txtProvincia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProvincia.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProvincia.Border.Class = "TextBoxBorder"
        Me.txtProvincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProvincia.DisabledBackColor = System.Drawing.Color.White
        Me.txtProvincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProvincia.ForeColor = System.Drawing.Color.Black
        Me.txtProvincia.Location = New System.Drawing.Point(633, 40)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.PreventEnterBeep = True
        Me.txtProvincia.Size = New System.Drawing.Size(45, 21)
        Me.txtProvincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtProvincia.TabIndex = 6
        Me.txtProvincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Tronca
        Me.txtProvincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.txtProvincia.ValoreMaxValidazione = 0R
        Me.txtProvincia.ValoreMinValidazione = 0R
        '
        '
        '
        Me.txtProvincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.AutoSize = True
        '
        '
        '
        Me.lblIndirizzo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblIndirizzo.Location = New System.Drawing.Point(14, 68)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(44, 16)
        Me.lblIndirizzo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.lblIndirizzo.TabIndex = 7
        Me.lblIndirizzo.Text = "Indirizzo"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(110, 67)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(451, 21)
        Me.txtIndirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtIndirizzo.TabIndex = 8
        Me.txtIndirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Tronca
        Me.txtIndirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.txtIndirizzo.ValoreMaxValidazione = 0R
        Me.txtIndirizzo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtIndirizzo.WatermarkText = "Indirizzo"
        '
        'txtCivico
        '
        Me.txtCivico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCivico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCivico.ForeColor = System.Drawing.Color.Black
        Me.txtCivico.Location = New System.Drawing.Point(567, 67)
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.Size = New System.Drawing.Size(111, 21)
        Me.txtCivico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtCivico.TabIndex = 9
        Me.txtCivico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Tronca
        Me.txtCivico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.txtCivico.ValoreMaxValidazione = 0R
        Me.txtCivico.ValoreMinValidazione = 0R
        '
        '
        '
        Me.txtCivico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCivico.WatermarkText = "Nr°"
        '
        'LookupComune
        '
        Me.LookupComune.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupComune.BackColor = System.Drawing.Color.White
        Me.LookupComune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LookupComune.ForeColor = System.Drawing.Color.Black
        Me.LookupComune.Location = New System.Drawing.Point(110, 40)
        Me.LookupComune.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupComune.MinimumSize = New System.Drawing.Size(60, 21)
        Me.LookupComune.Name = "LookupComune"
        Me.LookupComune.Size = New System.Drawing.Size(451, 21)
        Me.LookupComune.TabIndex = 4
        '
        'lblComune
        '
        Me.lblComune.AutoSize = True
        '
        '
        '
        Me.lblComune.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComune.Location = New System.Drawing.Point(14, 42)
        Me.lblComune.Name = "lblComune"
        Me.lblComune.Size = New System.Drawing.Size(42, 16)
        Me.lblComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.lblComune.TabIndex = 3
        Me.lblComune.Text = "Comune"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(14, 148)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(664, 137)
        Me.txtDescrizione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.txtDescrizione.TabIndex = 14
        Me.txtDescrizione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Tronca
        Me.txtDescrizione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.txtDescrizione.ValoreMaxValidazione = 0R
        Me.txtDescrizione.ValoreMinValidazione = 0R
        '
        '
        '
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Location = New System.Drawing.Point(14, 126)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(59, 16)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.lblDescrizione.TabIndex = 13
        Me.lblDescrizione.Text = "Annotazioni"
        '
        'LookupCommittente
        '
        Me.LookupCommittente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupCommittente.BackColor = System.Drawing.Color.White
        Me.LookupCommittente.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LookupCommittente.ForeColor = System.Drawing.Color.Black
        Me.LookupCommittente.Location = New System.Drawing.Point(110, 13)
        Me.LookupCommittente.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupCommittente.MinimumSize = New System.Drawing.Size(60, 21)
        Me.LookupCommittente.Name = "LookupCommittente"
        Me.LookupCommittente.Size = New System.Drawing.Size(451, 21)
        Me.LookupCommittente.TabIndex = 1
        '
        'btnComm
        '
        Me.btnComm.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComm.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnComm.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnComm.Location = New System.Drawing.Point(567, 13)
        Me.btnComm.Name = "btnComm"
        Me.btnComm.Size = New System.Drawing.Size(21, 21)
        Me.btnComm.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnComm.TabIndex = 2
        Me.btnComm.TabStop = False
        '
        'lblComm
        '
        Me.lblComm.AutoSize = True
        '
        '
        '
        Me.lblComm.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComm.Location = New System.Drawing.Point(14, 15)
        Me.lblComm.Name = "lblComm"
        Me.lblComm.Size = New System.Drawing.Size(65, 16)
        Me.lblComm.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.lblComm.TabIndex = 0
        Me.lblComm.Text = "Committente"
        '
        'LookupPRO
        '
        Me.LookupPRO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupPRO.BackColor = System.Drawing.Color.White
        Me.LookupPRO.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LookupPRO.ForeColor = System.Drawing.Color.Black
        Me.LookupPRO.Location = New System.Drawing.Point(110, 94)
        Me.LookupPRO.Margin = New System.Windows.Forms.Padding(0)
        Me.LookupPRO.MinimumSize = New System.Drawing.Size(60, 21)
        Me.LookupPRO.Name = "LookupPRO"
        Me.LookupPRO.Size = New System.Drawing.Size(451, 21)
        Me.LookupPRO.TabIndex = 11
        '
        'btnPRO
        '
        Me.btnPRO.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPRO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPRO.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPRO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPRO.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnPRO.Location = New System.Drawing.Point(567, 94)
        Me.btnPRO.Name = "btnPRO"
        Me.btnPRO.Size = New System.Drawing.Size(21, 21)
        Me.btnPRO.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnPRO.TabIndex = 12
        Me.btnPRO.TabStop = False
        '
        'lblPRO
        '
        Me.lblPRO.AutoSize = True
        '
        '
        '
        Me.lblPRO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPRO.Location = New System.Drawing.Point(14, 96)
        Me.lblPRO.Name = "lblPRO"
        Me.lblPRO.Size = New System.Drawing.Size(55, 16)
        Me.lblPRO.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.lblPRO.TabIndex = 10
        Me.lblPRO.Text = "Progettista"
        '
        'ctrPreStampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPRO)
        Me.Controls.Add(Me.btnPRO)
        Me.Controls.Add(Me.LookupPRO)
        Me.Controls.Add(Me.lblComm)
        Me.Controls.Add(Me.btnComm)
        Me.Controls.Add(Me.LookupCommittente)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtProvincia)
        Me.Controls.Add(Me.lblIndirizzo)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtCivico)
        Me.Controls.Add(Me.LookupComune)
        Me.Controls.Add(Me.lblComune)
        Me.Name = "ctrPreStampa"
        Me.Size = New System.Drawing.Size(700, 300)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtCAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents txtProvincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblIndirizzo As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtIndirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents txtCivico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents LookupComune As TERMOLOG.Archivi.Lookup.LookupComune
    Private WithEvents lblComune As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtDescrizione As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblDescrizione As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LookupCommittente As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Private WithEvents btnComm As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents lblComm As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LookupPRO As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Private WithEvents btnPRO As LOGICAL_ControlliBase.Controlli.LogicalButton
    Private WithEvents lblPRO As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
