Imports LOGICAL_ControlliBase

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFoto
    Inherits Controlli.LogicalUserControl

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
        Me.txtCategoria = New LOGICAL_ControlliBase.Controlli.LogicalDropDownTextBox(Me.components)
        Me.lblCategoria = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtTitolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblTitolo = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblDescrizione = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.PicAllegato = New LOGICAL_ControlliBase.Controlli.LogicalPictureBox()
        Me.btnSalva = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.SuspendLayout()
        '
        'txtCategoria
        '
        Me.txtCategoria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCategoria.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCategoria.Border.Class = "TextBoxBorder"
        Me.txtCategoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCategoria.ButtonCustom.Symbol = "58821"
        Me.txtCategoria.ButtonCustom.SymbolColor = System.Drawing.Color.Black
        Me.txtCategoria.ButtonCustom.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.txtCategoria.ButtonCustom.Visible = True
        Me.txtCategoria.DataSource = Nothing
        Me.txtCategoria.DisabledBackColor = System.Drawing.Color.White
        Me.txtCategoria.DisplayMember = Nothing
        Me.txtCategoria.DropDownColumns = ""
        Me.txtCategoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCategoria.ForeColor = System.Drawing.Color.Black
        Me.txtCategoria.Location = New System.Drawing.Point(87, 14)
        Me.txtCategoria.MinimumSize = New System.Drawing.Size(50, 20)
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.PreventEnterBeep = True
        Me.txtCategoria.Size = New System.Drawing.Size(199, 21)
        Me.txtCategoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.IntegerNumber
        Me.txtCategoria.TabIndex = 1
        Me.txtCategoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Predefinito
        Me.txtCategoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.txtCategoria.ValoreMaxValidazione = 0R
        Me.txtCategoria.ValoreMinValidazione = 0R
        Me.txtCategoria.ValueMember = Nothing
        Me.txtCategoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblCategoria
        '
        Me.lblCategoria.AutoSize = True
        '
        '
        '
        Me.lblCategoria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCategoria.Location = New System.Drawing.Point(16, 16)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(49, 16)
        Me.lblCategoria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblCategoria.TabIndex = 0
        Me.lblCategoria.Text = "Categoria"
        '
        'txtTitolo
        '
        Me.txtTitolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitolo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTitolo.Border.Class = "TextBoxBorder"
        Me.txtTitolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTitolo.DisabledBackColor = System.Drawing.Color.White
        Me.txtTitolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtTitolo.ForeColor = System.Drawing.Color.Black
        Me.txtTitolo.Location = New System.Drawing.Point(87, 41)
        Me.txtTitolo.Name = "txtTitolo"
        Me.txtTitolo.PreventEnterBeep = True
        Me.txtTitolo.Size = New System.Drawing.Size(199, 21)
        Me.txtTitolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.IntegerNumber
        Me.txtTitolo.TabIndex = 3
        Me.txtTitolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Predefinito
        Me.txtTitolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.txtTitolo.ValoreMaxValidazione = 0R
        Me.txtTitolo.ValoreMinValidazione = 0R
        Me.txtTitolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Location = New System.Drawing.Point(16, 43)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(30, 16)
        Me.lblTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Text = "Titolo"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(16, 297)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(270, 73)
        Me.txtDescrizione.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.IntegerNumber
        Me.txtDescrizione.TabIndex = 6
        Me.txtDescrizione.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Predefinito
        Me.txtDescrizione.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Libero
        Me.txtDescrizione.ValoreMaxValidazione = 0R
        Me.txtDescrizione.ValoreMinValidazione = 0R
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblDescrizione
        '
        Me.lblDescrizione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDescrizione.AutoSize = True
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Location = New System.Drawing.Point(16, 275)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(58, 16)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDescrizione.TabIndex = 5
        Me.lblDescrizione.Text = "Descrizione"
        '
        'PicAllegato
        '
        Me.PicAllegato.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicAllegato.BackColor = System.Drawing.Color.White
        Me.PicAllegato.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.PicAllegato.ForeColor = System.Drawing.Color.Black
        Me.PicAllegato.Location = New System.Drawing.Point(16, 68)
        Me.PicAllegato.MinimumSize = New System.Drawing.Size(50, 25)
        Me.PicAllegato.Name = "PicAllegato"
        Me.PicAllegato.Size = New System.Drawing.Size(270, 201)
        Me.PicAllegato.TabIndex = 4
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSalva.Location = New System.Drawing.Point(186, 376)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(100, 21)
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalva.TabIndex = 7
        Me.btnSalva.Text = "Salva"
        Me.btnSalva.Tooltip = "Salva le modifiche all'allegato corrente"
        '
        'ctrFoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.PicAllegato)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.txtTitolo)
        Me.Controls.Add(Me.txtCategoria)
        Me.Controls.Add(Me.lblCategoria)
        Me.Name = "ctrFoto"
        Me.Size = New System.Drawing.Size(300, 400)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtCategoria As Controlli.LogicalDropDownTextBox
    Private WithEvents lblCategoria As Controlli.LogicalLabel
    Private WithEvents txtTitolo As Controlli.LogicalTextBox
    Private WithEvents lblTitolo As Controlli.LogicalLabel
    Private WithEvents txtDescrizione As Controlli.LogicalTextBox
    Private WithEvents lblDescrizione As Controlli.LogicalLabel
    Private WithEvents PicAllegato As Controlli.LogicalPictureBox
    Private WithEvents btnSalva As Controlli.LogicalButton

End Class
