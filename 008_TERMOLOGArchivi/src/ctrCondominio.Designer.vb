Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCondominio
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.txtCondominio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCF = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPOD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.ButtonCustom.Symbol = ChrW(61453)
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(17, 225)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrizione.Size = New System.Drawing.Size(571, 81)
        Me.txtDescrizione.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtDescrizione, "Descrizione facoltativa")
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "Descrizione"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(594, 104)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(44, 19)
        Me.LinkLabel1.TabIndex = 5
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Copia"
        '
        'txtCondominio
        '
        Me.txtCondominio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCondominio.Border.Class = "TextBoxBorder"
        Me.txtCondominio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCondominio.ButtonCustom.Symbol = ChrW(61453)
        Me.txtCondominio.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtCondominio.ButtonCustom.Visible = True
        Me.txtCondominio.DisabledBackColor = System.Drawing.Color.White
        Me.txtCondominio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCondominio.ForeColor = System.Drawing.Color.Black
        Me.txtCondominio.Location = New System.Drawing.Point(17, 20)
        Me.txtCondominio.Name = "txtCondominio"
        Me.txtCondominio.PreventEnterBeep = True
        Me.txtCondominio.Size = New System.Drawing.Size(571, 25)
        Me.txtCondominio.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCondominio, "Nome del condominio")
        Me.txtCondominio.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCondominio.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCondominio.WatermarkText = "Nome"
        '
        'txtCF
        '
        Me.txtCF.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCF.Border.Class = "TextBoxBorder"
        Me.txtCF.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCF.ButtonCustom.Symbol = ChrW(61453)
        Me.txtCF.ButtonCustom.SymbolColor = System.Drawing.Color.Silver
        Me.txtCF.ButtonCustom.Visible = True
        Me.txtCF.DisabledBackColor = System.Drawing.Color.White
        Me.txtCF.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCF.ForeColor = System.Drawing.Color.Black
        Me.txtCF.Location = New System.Drawing.Point(17, 143)
        Me.txtCF.Name = "txtCF"
        Me.txtCF.PreventEnterBeep = True
        Me.txtCF.Size = New System.Drawing.Size(571, 25)
        Me.txtCF.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtCF, "Codice fiscale del condominio")
        Me.txtCF.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCF.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCF.WatermarkText = "Codice fiscale"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.ButtonCustom.Symbol = ChrW(61453)
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(17, 61)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(571, 25)
        Me.txtIndirizzo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIndirizzo, "Indirizzo del condominio, completo di numero civico")
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo"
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
        Me.txtCAP.ButtonCustom.Symbol = ChrW(61453)
        Me.txtCAP.DisabledBackColor = System.Drawing.Color.White
        Me.txtCAP.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCAP.ForeColor = System.Drawing.Color.Black
        Me.txtCAP.Location = New System.Drawing.Point(514, 102)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.Size = New System.Drawing.Size(74, 25)
        Me.txtCAP.TabIndex = 4
        Me.txtCAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCAP, "CAP")
        Me.txtCAP.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCAP.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCAP.WatermarkText = "CAP"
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
        Me.txtProv.ButtonCustom.Symbol = ChrW(61453)
        Me.txtProv.DisabledBackColor = System.Drawing.Color.White
        Me.txtProv.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProv.ForeColor = System.Drawing.Color.Black
        Me.txtProv.Location = New System.Drawing.Point(444, 102)
        Me.txtProv.MaxLength = 3
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.Size = New System.Drawing.Size(64, 25)
        Me.txtProv.TabIndex = 3
        Me.txtProv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtProv, "Provincia")
        Me.txtProv.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtProv.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtProv.WatermarkText = "Prov."
        '
        'txtComune
        '
        Me.txtComune.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtComune.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtComune.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtComune.ButtonCustom.Symbol = ChrW(61453)
        Me.txtComune.DisabledBackColor = System.Drawing.Color.White
        Me.txtComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtComune.ForeColor = System.Drawing.Color.Black
        Me.txtComune.Location = New System.Drawing.Point(17, 102)
        Me.txtComune.MaxLength = 32767
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(421, 25)
        Me.txtComune.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtComune, "Comune")
        Me.txtComune.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtComune.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtComune.WatermarkText = "Comune"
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
        Me.txtPOD.ButtonCustom.Symbol = ChrW(61453)
        Me.txtPOD.DisabledBackColor = System.Drawing.Color.White
        Me.txtPOD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPOD.ForeColor = System.Drawing.Color.Black
        Me.txtPOD.Location = New System.Drawing.Point(17, 183)
        Me.txtPOD.MaxLength = 15
        Me.txtPOD.Name = "txtPOD"
        Me.txtPOD.PreventEnterBeep = True
        Me.txtPOD.Size = New System.Drawing.Size(571, 25)
        Me.txtPOD.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtPOD, "Codice POD: Codice alfanumerico composto da 14 o 15 che identifica contatore e fo" & _
        "rnitura della luce (es. IT001E00000000)")
        Me.txtPOD.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPOD.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtPOD.WatermarkText = "Codice POD"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(621, 24)
        Me.Panel1.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(621, 24)
        Me.Panel3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Amministratore"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(621, 40)
        Me.Panel2.TabIndex = 9
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(621, 40)
        Me.Panel4.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Responsabile impianti"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Location = New System.Drawing.Point(17, 321)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(621, 403)
        Me.Panel5.TabIndex = 10
        '
        'ctrCondominio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtPOD)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtCF)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtProv)
        Me.Controls.Add(Me.txtComune)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtCondominio)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCondominio"
        Me.Size = New System.Drawing.Size(647, 703)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCondominio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtPOD As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
