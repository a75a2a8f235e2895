<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_PulsantieRicerca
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
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnHamburger = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni = New DevComponents.DotNetBar.ButtonX()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.btnOpzioni_Ordina1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina4 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina5 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina6 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina7 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina8 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina9 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina10 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina11 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_Ordina12 = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.btnOpzioni_Preferiti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_H = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_W = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOpzioni_C = New DevComponents.DotNetBar.ButtonItem()
        Me.SymbolBox1 = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(98, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 21)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Cerca"
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtCercaGenerale.Location = New System.Drawing.Point(153, 1)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.PreventEnterBeep = True
        Me.txtCercaGenerale.Size = New System.Drawing.Size(568, 29)
        Me.txtCercaGenerale.TabIndex = 4
        Me.txtCercaGenerale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        '
        'btnHamburger
        '
        Me.btnHamburger.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHamburger.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHamburger.AutoExpandOnClick = True
        Me.btnHamburger.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHamburger.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHamburger.FocusCuesEnabled = False
        Me.btnHamburger.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnHamburger.Image = My.Resources.Resources.hamburger
        Me.btnHamburger.ImageFixedSize = New System.Drawing.Size(28, 24)
        Me.btnHamburger.Location = New System.Drawing.Point(4, 1)
        Me.btnHamburger.Name = "btnHamburger"
        Me.btnHamburger.ShowSubItems = False
        Me.btnHamburger.Size = New System.Drawing.Size(40, 29)
        Me.btnHamburger.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnHamburger.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.btnModifica, Me.btnElimina, Me.btnDuplica, Me.btnImporta, Me.btnCondividi, Me.btnStampa})
        Me.btnHamburger.TabIndex = 0
        '
        'btnNuovo
        '
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Text = "Nuovo generatore"
        '
        'btnModifica
        '
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Text = "Modifica"
        '
        'btnElimina
        '
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Text = "Elimina"
        '
        'btnDuplica
        '
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Text = "Duplica"
        '
        'btnImporta
        '
        Me.btnImporta.BeginGroup = True
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Text = "Importa"
        '
        'btnCondividi
        '
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.Text = "Condividi"
        '
        'btnStampa
        '
        Me.btnStampa.BeginGroup = True
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Text = "Stampa"
        Me.btnStampa.Visible = False
        '
        'btnOpzioni
        '
        Me.btnOpzioni.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOpzioni.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOpzioni.AutoExpandOnClick = True
        Me.btnOpzioni.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOpzioni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpzioni.FocusCuesEnabled = False
        Me.btnOpzioni.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnOpzioni.Image = My.Resources.Resources.opzioni
        Me.btnOpzioni.ImageFixedSize = New System.Drawing.Size(26, 24)
        Me.btnOpzioni.Location = New System.Drawing.Point(727, 1)
        Me.btnOpzioni.Name = "btnOpzioni"
        Me.btnOpzioni.ShowSubItems = False
        Me.btnOpzioni.Size = New System.Drawing.Size(40, 29)
        Me.btnOpzioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOpzioni.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.btnOpzioni_Ordina1, Me.btnOpzioni_Ordina2, Me.btnOpzioni_Ordina3, Me.btnOpzioni_Ordina4, Me.btnOpzioni_Ordina5, Me.btnOpzioni_Ordina6, Me.btnOpzioni_Ordina7, Me.btnOpzioni_Ordina8, Me.btnOpzioni_Ordina9, Me.btnOpzioni_Ordina10, Me.btnOpzioni_Ordina11, Me.btnOpzioni_Ordina12, Me.LabelItem2, Me.btnOpzioni_Preferiti, Me.btnOpzioni_H, Me.btnOpzioni_W, Me.btnOpzioni_C})
        Me.btnOpzioni.TabIndex = 0
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Ordina"
        '
        'btnOpzioni_Ordina1
        '
        Me.btnOpzioni_Ordina1.Name = "btnOpzioni_Ordina1"
        Me.btnOpzioni_Ordina1.Text = "Modello (A-Z)"
        '
        'btnOpzioni_Ordina2
        '
        Me.btnOpzioni_Ordina2.Name = "btnOpzioni_Ordina2"
        Me.btnOpzioni_Ordina2.Text = "Potenza (crescente)"
        '
        'btnOpzioni_Ordina3
        '
        Me.btnOpzioni_Ordina3.Name = "btnOpzioni_Ordina3"
        Me.btnOpzioni_Ordina3.Text = "Tipo (A-Z)"
        '
        'btnOpzioni_Ordina4
        '
        Me.btnOpzioni_Ordina4.Name = "btnOpzioni_Ordina4"
        Me.btnOpzioni_Ordina4.Text = "Sistema di generazione (A-Z)"
        '
        'btnOpzioni_Ordina5
        '
        Me.btnOpzioni_Ordina5.Name = "btnOpzioni_Ordina5"
        Me.btnOpzioni_Ordina5.Text = "Combustibile (A-Z)"
        '
        'btnOpzioni_Ordina6
        '
        Me.btnOpzioni_Ordina6.Name = "btnOpzioni_Ordina6"
        Me.btnOpzioni_Ordina6.Text = "Utilizzo (A-Z)"
        '
        'btnOpzioni_Ordina7
        '
        Me.btnOpzioni_Ordina7.Name = "btnOpzioni_Ordina7"
        Me.btnOpzioni_Ordina7.Text = "Modello (Z-A)"
        '
        'btnOpzioni_Ordina8
        '
        Me.btnOpzioni_Ordina8.Name = "btnOpzioni_Ordina8"
        Me.btnOpzioni_Ordina8.Text = "Potenza (decrescente)"
        '
        'btnOpzioni_Ordina9
        '
        Me.btnOpzioni_Ordina9.Name = "btnOpzioni_Ordina9"
        Me.btnOpzioni_Ordina9.Text = "Tipo (Z-A)"
        '
        'btnOpzioni_Ordina10
        '
        Me.btnOpzioni_Ordina10.Name = "btnOpzioni_Ordina10"
        Me.btnOpzioni_Ordina10.Text = "Sistema di generazione (Z-A)"
        '
        'btnOpzioni_Ordina11
        '
        Me.btnOpzioni_Ordina11.Name = "btnOpzioni_Ordina11"
        Me.btnOpzioni_Ordina11.Text = "Combustibile (Z-A)"
        '
        'btnOpzioni_Ordina12
        '
        Me.btnOpzioni_Ordina12.Name = "btnOpzioni_Ordina12"
        Me.btnOpzioni_Ordina12.Text = "Utilizzo (Z-A)"
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Text = "Visualizza"
        '
        'btnOpzioni_Preferiti
        '
        Me.btnOpzioni_Preferiti.AutoCheckOnClick = True
        Me.btnOpzioni_Preferiti.Name = "btnOpzioni_Preferiti"
        Me.btnOpzioni_Preferiti.Text = "Solo preferiti"
        '
        'btnOpzioni_H
        '
        Me.btnOpzioni_H.AutoCheckOnClick = True
        Me.btnOpzioni_H.Name = "btnOpzioni_H"
        Me.btnOpzioni_H.Text = "Riscaldamento"
        '
        'btnOpzioni_W
        '
        Me.btnOpzioni_W.AutoCheckOnClick = True
        Me.btnOpzioni_W.Name = "btnOpzioni_W"
        Me.btnOpzioni_W.Text = "ACS"
        '
        'btnOpzioni_C
        '
        Me.btnOpzioni_C.AutoCheckOnClick = True
        Me.btnOpzioni_C.Name = "btnOpzioni_C"
        Me.btnOpzioni_C.Text = "Raffrescamento"
        '
        'SymbolBox1
        '
        Me.SymbolBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SymbolBox1.BackColor = System.Drawing.Color.White
        Me.SymbolBox1.Location = New System.Drawing.Point(688, 2)
        Me.SymbolBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(32, 26)
        Me.SymbolBox1.Symbol = "59574"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.SymbolSize = 0.0!
        Me.SymbolBox1.TabIndex = 5
        '
        'ctrArchivio_PulsantieRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SymbolBox1)
        Me.Controls.Add(Me.txtCercaGenerale)
        Me.Controls.Add(Me.btnHamburger)
        Me.Controls.Add(Me.btnOpzioni)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrArchivio_PulsantieRicerca"
        Me.Size = New System.Drawing.Size(903, 42)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOpzioni As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHamburger As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As Label
    Friend WithEvents SymbolBox1 As ctrWizardPulsanteSimbolo
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCondividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnOpzioni_Ordina1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_Ordina12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnOpzioni_Preferiti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_H As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_W As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpzioni_C As DevComponents.DotNetBar.ButtonItem

End Class
