Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrPersona
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPersona))
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCitta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCognome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtSocietà = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtFax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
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
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCAP, "txtCAP")
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCAP, resources.GetString("txtCAP.ToolTip"))
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtCitta.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCitta, "txtCitta")
        Me.txtCitta.Name = "txtCitta"
        Me.txtCitta.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCitta, resources.GetString("txtCitta.ToolTip"))
        Me.txtCitta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtCognome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCognome, "txtCognome")
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtCognome, resources.GetString("txtCognome.ToolTip"))
        Me.txtCognome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtSocietà.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtSocietà, "txtSocietà")
        Me.txtSocietà.Name = "txtSocietà"
        Me.txtSocietà.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtSocietà, resources.GetString("txtSocietà.ToolTip"))
        Me.txtSocietà.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtTel.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtTel, "txtTel")
        Me.txtTel.Name = "txtTel"
        Me.txtTel.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtTel, resources.GetString("txtTel.ToolTip"))
        Me.txtTel.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtFax.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtFax, "txtFax")
        Me.txtFax.Name = "txtFax"
        Me.txtFax.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtFax, resources.GetString("txtFax.ToolTip"))
        Me.txtFax.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtEmail, resources.GetString("txtEmail.ToolTip"))
        Me.txtEmail.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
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
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtProv, "txtProv")
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtProv, resources.GetString("txtProv.ToolTip"))
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'ctrPersona
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtProv)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtCitta)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtSocietà)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.txtNome)
        Me.Name = "ctrPersona"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCitta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCognome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSocietà As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
