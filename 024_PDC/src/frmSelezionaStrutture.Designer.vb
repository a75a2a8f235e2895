<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelezionaStrutture
	Inherits RensaTra.LogicalForm

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
	'Non modificarla con l'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.CtrSelettoreStruttureSemplici1 = New TERMOLOG.Archivi.ctrSelettoreStruttureSemplici()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'CtrSelettoreStruttureSemplici1
		'
		Me.CtrSelettoreStruttureSemplici1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.CtrSelettoreStruttureSemplici1.BackColor = System.Drawing.Color.White
		Me.CtrSelettoreStruttureSemplici1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.CtrSelettoreStruttureSemplici1.Location = New System.Drawing.Point(12, 12)
		Me.CtrSelettoreStruttureSemplici1.Name = "CtrSelettoreStruttureSemplici1"
		Me.CtrSelettoreStruttureSemplici1.Size = New System.Drawing.Size(970, 482)
		Me.CtrSelettoreStruttureSemplici1.TabIndex = 0
		'
		'Button1
		'
		Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Button1.Location = New System.Drawing.Point(907, 510)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(75, 23)
		Me.Button1.TabIndex = 1
		Me.Button1.Text = "Seleziona"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Button2
		'
		Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Button2.Location = New System.Drawing.Point(826, 510)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(75, 23)
		Me.Button2.TabIndex = 1
		Me.Button2.Text = "Annulla"
		Me.Button2.UseVisualStyleBackColor = True
		'
		'frmSelezionaStrutture
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(994, 545)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.CtrSelettoreStruttureSemplici1)
		Me.Name = "frmSelezionaStrutture"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Seleziona le strutture"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents CtrSelettoreStruttureSemplici1 As TERMOLOG.Archivi.ctrSelettoreStruttureSemplici
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
