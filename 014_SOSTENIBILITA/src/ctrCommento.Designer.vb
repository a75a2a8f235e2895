<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCommento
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCommento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSpessore = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFont = New DevComponents.DotNetBar.ButtonX()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.CtrNoSelezione1 = New SOSTENIBILITA.ctrNoSelezione()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnColoreLInea = New System.Windows.Forms.Button()
        Me.btnColoreTesto = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Commento"
        '
        'txtCommento
        '
        Me.txtCommento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommento.AutoSelectAll = True
        Me.txtCommento.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCommento.Border.Class = "TextBoxBorder"
        Me.txtCommento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommento.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommento.ForeColor = System.Drawing.Color.Black
        Me.txtCommento.Location = New System.Drawing.Point(24, 33)
        Me.txtCommento.Multiline = True
        Me.txtCommento.Name = "txtCommento"
        Me.txtCommento.PreventEnterBeep = True
        Me.txtCommento.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommento.Size = New System.Drawing.Size(355, 232)
        Me.txtCommento.TabIndex = 12
        Me.txtCommento.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCommento.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCommento.WatermarkText = "Il commento..."
        '
        'btnSpessore
        '
        Me.btnSpessore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSpessore.AutoExpandOnClick = True
        Me.btnSpessore.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSpessore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpessore.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnSpessore.Location = New System.Drawing.Point(24, 283)
        Me.btnSpessore.Name = "btnSpessore"
        Me.btnSpessore.ShowSubItems = False
        Me.btnSpessore.Size = New System.Drawing.Size(82, 29)
        Me.btnSpessore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSpessore.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10})
        Me.btnSpessore.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnSpessore.TabIndex = 15
        Me.btnSpessore.Text = "Spessore"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "1"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "2"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "3"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "4"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "5"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "6"
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.Text = "7"
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        Me.ButtonItem8.Text = "8"
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        Me.ButtonItem9.Text = "9"
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        Me.ButtonItem10.Text = "10"
        '
        'btnFont
        '
        Me.btnFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFont.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFont.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFont.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnFont.Location = New System.Drawing.Point(24, 331)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(82, 29)
        Me.btnFont.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFont.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnFont.TabIndex = 16
        Me.btnFont.Text = "Font"
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(75, 123)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(119, 96)
        Me.CtrNoSelezione1.TabIndex = 13
        Me.CtrNoSelezione1.Visible = False
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(168, 286)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(57, 23)
        Me.Line1.TabIndex = 19
        Me.Line1.Text = "Line1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(165, 339)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Esempio"
        '
        'btnColoreLInea
        '
        Me.btnColoreLInea.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColoreLInea.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColoreLInea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColoreLInea.Location = New System.Drawing.Point(120, 283)
        Me.btnColoreLInea.Name = "btnColoreLInea"
        Me.btnColoreLInea.Size = New System.Drawing.Size(29, 29)
        Me.btnColoreLInea.TabIndex = 21
        Me.btnColoreLInea.UseVisualStyleBackColor = True
        '
        'btnColoreTesto
        '
        Me.btnColoreTesto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColoreTesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColoreTesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColoreTesto.Location = New System.Drawing.Point(120, 331)
        Me.btnColoreTesto.Name = "btnColoreTesto"
        Me.btnColoreTesto.Size = New System.Drawing.Size(29, 29)
        Me.btnColoreTesto.TabIndex = 22
        Me.btnColoreTesto.UseVisualStyleBackColor = True
        '
        'ctrCommento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnColoreTesto)
        Me.Controls.Add(Me.btnColoreLInea)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.btnSpessore)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCommento)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCommento"
        Me.Size = New System.Drawing.Size(412, 562)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCommento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrNoSelezione1 As SOSTENIBILITA.ctrNoSelezione
    Friend WithEvents btnSpessore As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFont As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnColoreLInea As System.Windows.Forms.Button
    Friend WithEvents btnColoreTesto As System.Windows.Forms.Button

End Class
