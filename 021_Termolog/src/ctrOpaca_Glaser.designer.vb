<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Glaser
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
		Me.PicGlaser = New System.Windows.Forms.PictureBox()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.cmbToolMese = New DevComponents.DotNetBar.Controls.ComboBoxEx()
		Me.btnGlaserP = New DevComponents.DotNetBar.ButtonX()
		Me.btnGlaserT = New DevComponents.DotNetBar.ButtonX()
		CType(Me.PicGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel3.SuspendLayout()
		Me.SuspendLayout()
		'
		'PicGlaser
		'
		Me.PicGlaser.BackColor = System.Drawing.Color.White
		Me.PicGlaser.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PicGlaser.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.PicGlaser.Location = New System.Drawing.Point(0, 26)
		Me.PicGlaser.Name = "PicGlaser"
		Me.PicGlaser.Size = New System.Drawing.Size(342, 237)
		Me.PicGlaser.TabIndex = 29
		Me.PicGlaser.TabStop = False
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.cmbToolMese)
		Me.Panel3.Controls.Add(Me.btnGlaserP)
		Me.Panel3.Controls.Add(Me.btnGlaserT)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel3.Location = New System.Drawing.Point(0, 0)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
		Me.Panel3.Size = New System.Drawing.Size(342, 26)
		Me.Panel3.TabIndex = 30
		'
		'cmbToolMese
		'
		Me.cmbToolMese.DisplayMember = "Text"
		Me.cmbToolMese.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cmbToolMese.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cmbToolMese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbToolMese.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.cmbToolMese.ForeColor = System.Drawing.Color.Black
		Me.cmbToolMese.FormattingEnabled = True
		Me.cmbToolMese.ItemHeight = 19
		Me.cmbToolMese.Location = New System.Drawing.Point(66, 0)
		Me.cmbToolMese.Name = "cmbToolMese"
		Me.cmbToolMese.Size = New System.Drawing.Size(276, 25)
		Me.cmbToolMese.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		Me.cmbToolMese.TabIndex = 698
		'
		'btnGlaserP
		'
		Me.btnGlaserP.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnGlaserP.AutoCheckOnClick = True
		Me.btnGlaserP.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
		Me.btnGlaserP.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnGlaserP.FocusCuesEnabled = False
		Me.btnGlaserP.Location = New System.Drawing.Point(34, 0)
		Me.btnGlaserP.Name = "btnGlaserP"
		Me.btnGlaserP.Size = New System.Drawing.Size(32, 26)
		Me.btnGlaserP.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		Me.btnGlaserP.TabIndex = 699
		Me.btnGlaserP.Text = "P"
		'
		'btnGlaserT
		'
		Me.btnGlaserT.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.btnGlaserT.AutoCheckOnClick = True
		Me.btnGlaserT.Checked = True
		Me.btnGlaserT.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
		Me.btnGlaserT.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnGlaserT.FocusCuesEnabled = False
		Me.btnGlaserT.Location = New System.Drawing.Point(2, 0)
		Me.btnGlaserT.Name = "btnGlaserT"
		Me.btnGlaserT.Size = New System.Drawing.Size(32, 26)
		Me.btnGlaserT.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
		Me.btnGlaserT.TabIndex = 700
		Me.btnGlaserT.Text = "T"
		'
		'ctrOpaca_Glaser
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.PicGlaser)
		Me.Controls.Add(Me.Panel3)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.Name = "ctrOpaca_Glaser"
		Me.Size = New System.Drawing.Size(342, 263)
		CType(Me.PicGlaser, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel3.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents PicGlaser As System.Windows.Forms.PictureBox
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents cmbToolMese As DevComponents.DotNetBar.Controls.ComboBoxEx
	Friend WithEvents btnGlaserP As DevComponents.DotNetBar.ButtonX
	Friend WithEvents btnGlaserT As DevComponents.DotNetBar.ButtonX

End Class
