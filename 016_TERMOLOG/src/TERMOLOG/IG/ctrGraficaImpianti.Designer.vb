Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGraficaImpianti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGraficaImpianti))
        Me.GroupBox7 = New System.Windows.Forms.Panel()
        Me.cmbRotazione = New System.Windows.Forms.NumericUpDown()
        Me.cmbSpessore = New System.Windows.Forms.NumericUpDown()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPy = New System.Windows.Forms.TextBox()
        Me.txtPx = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkTuboCurve = New System.Windows.Forms.CheckBox()
        Me.chkBloccato = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.Panel()
        Me.txtSpostaCommentoY = New System.Windows.Forms.NumericUpDown()
        Me.txtSpostaCommentoX = New System.Windows.Forms.NumericUpDown()
        Me.cmbSpessoreLinea = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PanelSerpentina = New System.Windows.Forms.Panel()
        Me.txtSTubo = New System.Windows.Forms.NumericUpDown()
        Me.btnColoreTubo = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox7.SuspendLayout()
        CType(Me.cmbRotazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSpessore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtSpostaCommentoY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpostaCommentoX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSpessoreLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSerpentina.SuspendLayout()
        CType(Me.txtSTubo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.cmbRotazione)
        Me.GroupBox7.Controls.Add(Me.cmbSpessore)
        Me.GroupBox7.Controls.Add(Me.Button5)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtPy)
        Me.GroupBox7.Controls.Add(Me.txtPx)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Name = "GroupBox7"
        '
        'cmbRotazione
        '
        Me.cmbRotazione.DecimalPlaces = 1
        resources.ApplyResources(Me.cmbRotazione, "cmbRotazione")
        Me.cmbRotazione.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.cmbRotazione.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.cmbRotazione.Minimum = New Decimal(New Integer() {3600, 0, 0, -2147483648})
        Me.cmbRotazione.Name = "cmbRotazione"
        '
        'cmbSpessore
        '
        resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
        Me.cmbSpessore.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.cmbSpessore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbSpessore.Name = "cmbSpessore"
        Me.cmbSpessore.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button5
        '
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtPy
        '
        resources.ApplyResources(Me.txtPy, "txtPy")
        Me.txtPy.Name = "txtPy"
        '
        'txtPx
        '
        resources.ApplyResources(Me.txtPx, "txtPx")
        Me.txtPx.Name = "txtPx"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkTuboCurve
        '
        resources.ApplyResources(Me.chkTuboCurve, "chkTuboCurve")
        Me.chkTuboCurve.Name = "chkTuboCurve"
        Me.chkTuboCurve.UseVisualStyleBackColor = True
        '
        'chkBloccato
        '
        resources.ApplyResources(Me.chkBloccato, "chkBloccato")
        Me.chkBloccato.Name = "chkBloccato"
        Me.chkBloccato.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.txtSpostaCommentoY)
        Me.GroupBox5.Controls.Add(Me.txtSpostaCommentoX)
        Me.GroupBox5.Controls.Add(Me.cmbSpessoreLinea)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Button6)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.CheckBox10)
        Me.GroupBox5.Controls.Add(Me.ComboBox1)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.CheckBox2)
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.txtNote)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Name = "GroupBox5"
        '
        'txtSpostaCommentoY
        '
        Me.txtSpostaCommentoY.DecimalPlaces = 2
        resources.ApplyResources(Me.txtSpostaCommentoY, "txtSpostaCommentoY")
        Me.txtSpostaCommentoY.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.txtSpostaCommentoY.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.txtSpostaCommentoY.Name = "txtSpostaCommentoY"
        '
        'txtSpostaCommentoX
        '
        Me.txtSpostaCommentoX.DecimalPlaces = 2
        resources.ApplyResources(Me.txtSpostaCommentoX, "txtSpostaCommentoX")
        Me.txtSpostaCommentoX.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.txtSpostaCommentoX.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.txtSpostaCommentoX.Name = "txtSpostaCommentoX"
        '
        'cmbSpessoreLinea
        '
        resources.ApplyResources(Me.cmbSpessoreLinea, "cmbSpessoreLinea")
        Me.cmbSpessoreLinea.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.cmbSpessoreLinea.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbSpessoreLinea.Name = "cmbSpessoreLinea"
        Me.cmbSpessoreLinea.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Button6
        '
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'CheckBox10
        '
        resources.ApplyResources(Me.CheckBox10, "CheckBox10")
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.DropDownWidth = 200
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2"), resources.GetString("ComboBox1.Items3"), resources.GetString("ComboBox1.Items4"), resources.GetString("ComboBox1.Items5"), resources.GetString("ComboBox1.Items6"), resources.GetString("ComboBox1.Items7"), resources.GetString("ComboBox1.Items8"), resources.GetString("ComboBox1.Items9"), resources.GetString("ComboBox1.Items10"), resources.GetString("ComboBox1.Items11"), resources.GetString("ComboBox1.Items12"), resources.GetString("ComboBox1.Items13"), resources.GetString("ComboBox1.Items14"), resources.GetString("ComboBox1.Items15"), resources.GetString("ComboBox1.Items16"), resources.GetString("ComboBox1.Items17"), resources.GetString("ComboBox1.Items18"), resources.GetString("ComboBox1.Items19"), resources.GetString("ComboBox1.Items20"), resources.GetString("ComboBox1.Items21"), resources.GetString("ComboBox1.Items22"), resources.GetString("ComboBox1.Items23"), resources.GetString("ComboBox1.Items24"), resources.GetString("ComboBox1.Items25"), resources.GetString("ComboBox1.Items26"), resources.GetString("ComboBox1.Items27"), resources.GetString("ComboBox1.Items28")})
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'PanelSerpentina
        '
        resources.ApplyResources(Me.PanelSerpentina, "PanelSerpentina")
        Me.PanelSerpentina.Controls.Add(Me.txtSTubo)
        Me.PanelSerpentina.Controls.Add(Me.btnColoreTubo)
        Me.PanelSerpentina.Controls.Add(Me.Label17)
        Me.PanelSerpentina.Name = "PanelSerpentina"
        '
        'txtSTubo
        '
        resources.ApplyResources(Me.txtSTubo, "txtSTubo")
        Me.txtSTubo.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtSTubo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSTubo.Name = "txtSTubo"
        Me.txtSTubo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnColoreTubo
        '
        Me.btnColoreTubo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnColoreTubo, "btnColoreTubo")
        Me.btnColoreTubo.Name = "btnColoreTubo"
        Me.btnColoreTubo.UseVisualStyleBackColor = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.chkBloccato)
        Me.Panel2.Controls.Add(Me.chkTuboCurve)
        Me.Panel2.Name = "Panel2"
        '
        'ctrGraficaImpianti
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelSerpentina)
        Me.Controls.Add(Me.GroupBox7)
        Me.Name = "ctrGraficaImpianti"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.cmbRotazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSpessore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.txtSpostaCommentoY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpostaCommentoX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSpessoreLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSerpentina.ResumeLayout(False)
        Me.PanelSerpentina.PerformLayout()
        CType(Me.txtSTubo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox7 As System.Windows.Forms.Panel
    Friend WithEvents chkTuboCurve As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkBloccato As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPy As System.Windows.Forms.TextBox
    Friend WithEvents txtPx As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbSpessore As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbSpessoreLinea As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbRotazione As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSpostaCommentoY As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSpostaCommentoX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PanelSerpentina As System.Windows.Forms.Panel
    Friend WithEvents txtSTubo As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnColoreTubo As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
End Namespace
