<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEdificio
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNomeEdificio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPOD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SuspendLayout()
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(11, 190)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(398, 19)
        Me.LinkLabel2.TabIndex = 7
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Assegna l'Indirizzo dell'edificio agli occupanti degli appartamenti"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(11, 162)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(289, 19)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "L'edificio ha lo stesso indirizzo del condominio"
        '
        'txtProv
        '
        Me.txtProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProv.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        Me.txtProv.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        Me.txtProv.Location = New System.Drawing.Point(426, 84)
        Me.txtProv.MaxLength = 3
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.Size = New System.Drawing.Size(64, 25)
        Me.txtProv.TabIndex = 3
        Me.txtProv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtProv, "Provincia")
        Me.txtProv.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtProv.WatermarkText = "Prov."
        '
        'txtCAP
        '
        Me.txtCAP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCAP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCAP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        Me.txtCAP.Location = New System.Drawing.Point(503, 84)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.Size = New System.Drawing.Size(63, 25)
        Me.txtCAP.TabIndex = 4
        Me.txtCAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCAP, "CAP")
        Me.txtCAP.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCAP.WatermarkText = "CAP"
        '
        'txtCitta
        '
        Me.txtCitta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCitta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCitta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCitta.Border.Class = "TextBoxBorder"
        Me.txtCitta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCitta.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtCitta.DisabledBackColor = System.Drawing.Color.White
        Me.txtCitta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        Me.txtCitta.Location = New System.Drawing.Point(15, 84)
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.txtCitta.Size = New System.Drawing.Size(395, 25)
        Me.txtCitta.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCitta, "Città")
        Me.txtCitta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCitta.WatermarkText = "Città"
        '
        'txtNomeEdificio
        '
        Me.txtNomeEdificio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNomeEdificio.Border.Class = "TextBoxBorder"
        Me.txtNomeEdificio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeEdificio.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtNomeEdificio.DisabledBackColor = System.Drawing.Color.White
        Me.txtNomeEdificio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNomeEdificio.ForeColor = System.Drawing.Color.Black
        Me.txtNomeEdificio.Location = New System.Drawing.Point(15, 12)
        Me.txtNomeEdificio.Name = "txtNomeEdificio"
        Me.txtNomeEdificio.PreventEnterBeep = True
        Me.txtNomeEdificio.Size = New System.Drawing.Size(551, 25)
        Me.txtNomeEdificio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNomeEdificio, "Nome dell'edificio")
        Me.txtNomeEdificio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtNomeEdificio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtNomeEdificio.WatermarkText = "Nome dell'edificio"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(15, 48)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(551, 25)
        Me.txtIndirizzo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, "Indirizzo completo di numero civico")
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo completo di numero civico"
        '
        'txtPOD
        '
        Me.txtPOD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPOD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPOD.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtPOD.Border.Class = "TextBoxBorder"
        Me.txtPOD.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPOD.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtPOD.DisabledBackColor = System.Drawing.Color.White
        Me.txtPOD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPOD.ForeColor = System.Drawing.Color.Black
        Me.txtPOD.Location = New System.Drawing.Point(15, 121)
        Me.txtPOD.MaxLength = 15
        Me.txtPOD.Name = "txtPOD"
        Me.txtPOD.PreventEnterBeep = True
        Me.txtPOD.Size = New System.Drawing.Size(395, 25)
        Me.txtPOD.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtPOD, "Codice POD: Codice alfanumerico composto da 14 o 15 che identifica contatore e fo" & _
                "rnitura della luce (es. IT001E00000000)")
        Me.txtPOD.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txtPOD.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtPOD.WatermarkText = "Codice POD"
        '
        'ctrEdificio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtPOD)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.txtProv)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtCitta)
        Me.Controls.Add(Me.txtNomeEdificio)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrEdificio"
        Me.Size = New System.Drawing.Size(750, 353)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNomeEdificio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPOD As DevComponents.DotNetBar.Controls.TextBoxX

End Class
