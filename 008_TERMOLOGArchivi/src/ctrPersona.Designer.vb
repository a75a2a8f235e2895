<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPersona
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
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSocietà = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelAltro = New System.Windows.Forms.Panel()
        Me.PanelAltro.SuspendLayout()
        Me.SuspendLayout()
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
        Me.txtProv.Location = New System.Drawing.Point(404, 48)
        Me.txtProv.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProv.MaxLength = 3
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.Size = New System.Drawing.Size(75, 25)
        Me.txtProv.TabIndex = 5
        Me.txtProv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtProv.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtProv.WatermarkText = "Prov."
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
        Me.txtCitta.Location = New System.Drawing.Point(0, 48)
        Me.txtCitta.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.txtCitta.Size = New System.Drawing.Size(396, 25)
        Me.txtCitta.TabIndex = 4
        Me.txtCitta.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCitta.WatermarkText = "Città"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtEmail.Border.Class = "TextBoxBorder"
        Me.txtEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEmail.ButtonCustom.Symbol = ChrW(&HF003)
        Me.txtEmail.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtEmail.ButtonCustom.Visible = True
        Me.txtEmail.DisabledBackColor = System.Drawing.Color.White
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Location = New System.Drawing.Point(0, 127)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PreventEnterBeep = True
        Me.txtEmail.Size = New System.Drawing.Size(571, 25)
        Me.txtEmail.TabIndex = 9
        Me.txtEmail.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtEmail.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtEmail.WatermarkText = "indirizzo/i email (separati da un ;)"
        '
        'txtFax
        '
        Me.txtFax.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFax.Border.Class = "TextBoxBorder"
        Me.txtFax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtFax.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtFax.DisabledBackColor = System.Drawing.Color.White
        Me.txtFax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFax.ForeColor = System.Drawing.Color.Black
        Me.txtFax.Location = New System.Drawing.Point(403, 88)
        Me.txtFax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.PreventEnterBeep = True
        Me.txtFax.Size = New System.Drawing.Size(168, 25)
        Me.txtFax.TabIndex = 8
        Me.txtFax.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtFax.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtFax.WatermarkText = "FAX"
        '
        'txtTel
        '
        Me.txtTel.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTel.Border.Class = "TextBoxBorder"
        Me.txtTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTel.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtTel.DisabledBackColor = System.Drawing.Color.White
        Me.txtTel.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTel.ForeColor = System.Drawing.Color.Black
        Me.txtTel.Location = New System.Drawing.Point(0, 88)
        Me.txtTel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.PreventEnterBeep = True
        Me.txtTel.Size = New System.Drawing.Size(395, 25)
        Me.txtTel.TabIndex = 7
        Me.txtTel.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtTel.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtTel.WatermarkText = "Numeri di telefono (separati da un ;)"
        '
        'txtSocietà
        '
        Me.txtSocietà.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtSocietà.Border.Class = "TextBoxBorder"
        Me.txtSocietà.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSocietà.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtSocietà.DisabledBackColor = System.Drawing.Color.White
        Me.txtSocietà.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSocietà.ForeColor = System.Drawing.Color.Black
        Me.txtSocietà.Location = New System.Drawing.Point(0, 40)
        Me.txtSocietà.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSocietà.Name = "txtSocietà"
        Me.txtSocietà.PreventEnterBeep = True
        Me.txtSocietà.Size = New System.Drawing.Size(571, 25)
        Me.txtSocietà.TabIndex = 2
        Me.txtSocietà.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtSocietà.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtSocietà.WatermarkText = "Ragione sociale"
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
        Me.txtIndirizzo.Location = New System.Drawing.Point(0, 8)
        Me.txtIndirizzo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(571, 25)
        Me.txtIndirizzo.TabIndex = 3
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo completo di numero civico"
        '
        'txtCognome
        '
        Me.txtCognome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCognome.Border.Class = "TextBoxBorder"
        Me.txtCognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCognome.ButtonCustom.Visible = True
        Me.txtCognome.DisabledBackColor = System.Drawing.Color.White
        Me.txtCognome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCognome.ForeColor = System.Drawing.Color.Black
        Me.txtCognome.Location = New System.Drawing.Point(296, 0)
        Me.txtCognome.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.PreventEnterBeep = True
        Me.txtCognome.Size = New System.Drawing.Size(275, 25)
        Me.txtCognome.TabIndex = 1
        Me.txtCognome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCognome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCognome.WatermarkText = "Cognome"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.ButtonCustom.Visible = True
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(0, 0)
        Me.txtNome.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(288, 25)
        Me.txtNome.TabIndex = 0
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtNome.WatermarkText = "Nome"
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
        Me.txtCAP.Location = New System.Drawing.Point(496, 48)
        Me.txtCAP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.Size = New System.Drawing.Size(75, 25)
        Me.txtCAP.TabIndex = 6
        Me.txtCAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCAP.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCAP.WatermarkText = "CAP"
        '
        'PanelAltro
        '
        Me.PanelAltro.AutoSize = True
        Me.PanelAltro.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelAltro.Controls.Add(Me.txtCAP)
        Me.PanelAltro.Controls.Add(Me.txtProv)
        Me.PanelAltro.Controls.Add(Me.txtCitta)
        Me.PanelAltro.Controls.Add(Me.txtEmail)
        Me.PanelAltro.Controls.Add(Me.txtFax)
        Me.PanelAltro.Controls.Add(Me.txtTel)
        Me.PanelAltro.Controls.Add(Me.txtIndirizzo)
        Me.PanelAltro.Location = New System.Drawing.Point(0, 73)
        Me.PanelAltro.Name = "PanelAltro"
        Me.PanelAltro.Size = New System.Drawing.Size(575, 156)
        Me.PanelAltro.TabIndex = 10
        Me.PanelAltro.Visible = False
        '
        'ctrPersona
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelAltro)
        Me.Controls.Add(Me.txtSocietà)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.txtNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrPersona"
        Me.Size = New System.Drawing.Size(578, 232)
        Me.PanelAltro.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSocietà As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelAltro As System.Windows.Forms.Panel

End Class
