<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLicenza
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblNome = New System.Windows.Forms.Label
		Me.lblIndirizzo = New System.Windows.Forms.Label
		Me.lblCodiceCliente = New System.Windows.Forms.Label
		Me.lblNumSerie = New System.Windows.Forms.Label
		Me.lblFingerprint = New System.Windows.Forms.Label
		Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
		Me.ListBox1 = New System.Windows.Forms.ListBox
		Me.lblAbbonamento = New System.Windows.Forms.Label
		Me.ListBox2 = New System.Windows.Forms.ListBox
		Me.SuspendLayout()
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
		Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
		Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label5.Location = New System.Drawing.Point(21, 130)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(94, 19)
		Me.Label5.TabIndex = 21
		Me.Label5.Text = "I tuoi moduli"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
		Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label1.Location = New System.Drawing.Point(21, 13)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(135, 19)
		Me.Label1.TabIndex = 16
		Me.Label1.Text = "Intestatario licenza"
		'
		'lblNome
		'
		Me.lblNome.AutoSize = True
		Me.lblNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblNome.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblNome.Location = New System.Drawing.Point(498, 43)
		Me.lblNome.Name = "lblNome"
		Me.lblNome.Size = New System.Drawing.Size(46, 19)
		Me.lblNome.TabIndex = 26
		Me.lblNome.Text = "Nome"
		Me.lblNome.Visible = False
		'
		'lblIndirizzo
		'
		Me.lblIndirizzo.AutoSize = True
		Me.lblIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblIndirizzo.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblIndirizzo.Location = New System.Drawing.Point(498, 66)
		Me.lblIndirizzo.Name = "lblIndirizzo"
		Me.lblIndirizzo.Size = New System.Drawing.Size(60, 19)
		Me.lblIndirizzo.TabIndex = 26
		Me.lblIndirizzo.Text = "Indirizzo"
		Me.lblIndirizzo.Visible = False
		'
		'lblCodiceCliente
		'
		Me.lblCodiceCliente.AutoSize = True
		Me.lblCodiceCliente.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblCodiceCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblCodiceCliente.Location = New System.Drawing.Point(498, 89)
		Me.lblCodiceCliente.Name = "lblCodiceCliente"
		Me.lblCodiceCliente.Size = New System.Drawing.Size(93, 19)
		Me.lblCodiceCliente.TabIndex = 26
		Me.lblCodiceCliente.Text = "Codice cliente"
		Me.lblCodiceCliente.Visible = False
		'
		'lblNumSerie
		'
		Me.lblNumSerie.AutoSize = True
		Me.lblNumSerie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblNumSerie.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblNumSerie.Location = New System.Drawing.Point(498, 112)
		Me.lblNumSerie.Name = "lblNumSerie"
		Me.lblNumSerie.Size = New System.Drawing.Size(106, 19)
		Me.lblNumSerie.TabIndex = 26
		Me.lblNumSerie.Text = "Numero di serie"
		Me.lblNumSerie.Visible = False
		'
		'lblFingerprint
		'
		Me.lblFingerprint.AutoSize = True
		Me.lblFingerprint.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblFingerprint.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblFingerprint.Location = New System.Drawing.Point(498, 135)
		Me.lblFingerprint.Name = "lblFingerprint"
		Me.lblFingerprint.Size = New System.Drawing.Size(76, 19)
		Me.lblFingerprint.TabIndex = 26
		Me.lblFingerprint.Text = "Fingerprint"
		Me.lblFingerprint.Visible = False
		'
		'ButtonItem1
		'
		Me.ButtonItem1.GlobalItem = False
		Me.ButtonItem1.Name = "ButtonItem1"
		'
		'ListBox1
		'
		Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBox1.ColumnWidth = 200
		Me.ListBox1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.ListBox1.FormattingEnabled = True
		Me.ListBox1.IntegralHeight = False
		Me.ListBox1.ItemHeight = 17
		Me.ListBox1.Location = New System.Drawing.Point(25, 152)
		Me.ListBox1.MultiColumn = True
		Me.ListBox1.Name = "ListBox1"
		Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.None
		Me.ListBox1.Size = New System.Drawing.Size(639, 256)
		Me.ListBox1.TabIndex = 27
		'
		'lblAbbonamento
		'
		Me.lblAbbonamento.AutoSize = True
		Me.lblAbbonamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.lblAbbonamento.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblAbbonamento.Location = New System.Drawing.Point(498, 158)
		Me.lblAbbonamento.Name = "lblAbbonamento"
		Me.lblAbbonamento.Size = New System.Drawing.Size(76, 19)
		Me.lblAbbonamento.TabIndex = 28
		Me.lblAbbonamento.Text = "Fingerprint"
		Me.lblAbbonamento.Visible = False
		'
		'ListBox2
		'
		Me.ListBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBox2.ColumnWidth = 250
		Me.ListBox2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.ListBox2.FormattingEnabled = True
		Me.ListBox2.ItemHeight = 17
		Me.ListBox2.Location = New System.Drawing.Point(25, 35)
		Me.ListBox2.Name = "ListBox2"
		Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.None
		Me.ListBox2.Size = New System.Drawing.Size(639, 87)
		Me.ListBox2.TabIndex = 29
		'
		'ctrLicenza
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.ListBox2)
		Me.Controls.Add(Me.lblAbbonamento)
		Me.Controls.Add(Me.ListBox1)
		Me.Controls.Add(Me.lblFingerprint)
		Me.Controls.Add(Me.lblNumSerie)
		Me.Controls.Add(Me.lblCodiceCliente)
		Me.Controls.Add(Me.lblIndirizzo)
		Me.Controls.Add(Me.lblNome)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label1)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.Name = "ctrLicenza"
		Me.Size = New System.Drawing.Size(699, 424)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblNome As System.Windows.Forms.Label
	Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
	Friend WithEvents lblCodiceCliente As System.Windows.Forms.Label
	Friend WithEvents lblNumSerie As System.Windows.Forms.Label
	Friend WithEvents lblFingerprint As System.Windows.Forms.Label
	Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
	Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
	Friend WithEvents lblAbbonamento As System.Windows.Forms.Label
	Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
#End Region
End Class
