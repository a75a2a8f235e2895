<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAllegato
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti 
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
    Private WithEvents lblNome As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtNome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblDoc As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtDoc As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents chkStampa As LOGICAL_ControlliBase.Controlli.LogicalCheckBox

    ' Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNome = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtNome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblDoc = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtDoc = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.chkStampa = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNome.Location = New System.Drawing.Point(16, 16)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(31, 16)
        Me.lblNome.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblNome.TabIndex = 11
        Me.lblNome.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(90, 13)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(301, 21)
        Me.txtNome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.txtNome.TabIndex = 12
        Me.txtNome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.txtNome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutto
        Me.txtNome.ValoreMaxValidazione = 0.0R
        Me.txtNome.ValoreMinValidazione = 0.0R
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblDoc
        '
        Me.lblDoc.AutoSize = True
        Me.lblDoc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDoc.Location = New System.Drawing.Point(16, 43)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(58, 16)
        Me.lblDoc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDoc.TabIndex = 77
        Me.lblDoc.Text = "Documento"
        '
        'txtDoc
        '
        Me.txtDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtDoc.Border.Class = "TextBoxBorder"
        Me.txtDoc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDoc.ButtonCustom.Symbol = ChrW(&HF115)
        Me.txtDoc.ButtonCustom.SymbolColor = System.Drawing.Color.Black
        Me.txtDoc.ButtonCustom.Visible = True
        Me.txtDoc.ButtonCustom2.Symbol = ChrW(&HF00D)
        Me.txtDoc.ButtonCustom2.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDoc.ButtonCustom2.Visible = True
        Me.txtDoc.DisabledBackColor = System.Drawing.Color.White
        Me.txtDoc.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDoc.ForeColor = System.Drawing.Color.Black
        Me.txtDoc.Location = New System.Drawing.Point(90, 40)
        Me.txtDoc.Name = "txtDoc"
        Me.txtDoc.PreventEnterBeep = True
        Me.txtDoc.Size = New System.Drawing.Size(301, 21)
        Me.txtDoc.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Intero
        Me.txtDoc.TabIndex = 78
        Me.txtDoc.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Intero
        Me.txtDoc.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Tutto
        Me.txtDoc.ValoreMaxValidazione = 0.0R
        Me.txtDoc.ValoreMinValidazione = 0.0R
        Me.txtDoc.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'chkStampa
        '
        Me.chkStampa.AutoSize = True
        Me.chkStampa.BackColor = System.Drawing.Color.White
        Me.chkStampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStampa.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkStampa.ForeColor = System.Drawing.Color.Black
        Me.chkStampa.Location = New System.Drawing.Point(90, 67)
        Me.chkStampa.Name = "chkStampa"
        Me.chkStampa.Size = New System.Drawing.Size(302, 16)
        Me.chkStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkStampa.TabIndex = 79
        Me.chkStampa.Text = "Stampa in allegato alla relazione (solo per i formati validi)"
        '
        'ctrAllegato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkStampa)
        Me.Controls.Add(Me.lblDoc)
        Me.Controls.Add(Me.txtDoc)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.txtNome)
        Me.Name = "ctrAllegato"
        Me.Size = New System.Drawing.Size(410, 100)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
