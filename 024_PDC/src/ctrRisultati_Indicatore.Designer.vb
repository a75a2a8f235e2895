<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Indicatore
  Inherits System.Windows.Forms.UserControl

  'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
		Me.components = New System.ComponentModel.Container
		Me.lblTitolo = New DevComponents.DotNetBar.LabelX
		Me.lblValore = New DevComponents.DotNetBar.LabelX
		Me.lblUM = New DevComponents.DotNetBar.LabelX
		Me.Line1 = New DevComponents.DotNetBar.Controls.Line
		Me.Line2 = New DevComponents.DotNetBar.Controls.Line
		Me.Line3 = New DevComponents.DotNetBar.Controls.Line
		Me.Line4 = New DevComponents.DotNetBar.Controls.Line
		Me.Line5 = New DevComponents.DotNetBar.Controls.Line
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.LabelX1 = New DevComponents.DotNetBar.LabelX
		Me.lblPallino = New DevComponents.DotNetBar.LabelX
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.SuspendLayout()
		'
		'lblTitolo
		'
		Me.lblTitolo.AutoSize = True
		Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
		Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblTitolo.Location = New System.Drawing.Point(6, 3)
		Me.lblTitolo.Name = "lblTitolo"
		Me.lblTitolo.Size = New System.Drawing.Size(53, 20)
		Me.lblTitolo.TabIndex = 0
		Me.lblTitolo.Text = "Potenza"
		'
		'lblValore
		'
		Me.lblValore.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblValore.AutoSize = True
		Me.lblValore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblValore.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblValore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblValore.Location = New System.Drawing.Point(45, 31)
		Me.lblValore.Name = "lblValore"
		Me.lblValore.Size = New System.Drawing.Size(41, 40)
		Me.lblValore.TabIndex = 0
		Me.lblValore.Text = "5.4"
		'
		'lblUM
		'
		Me.lblUM.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblUM.AutoSize = True
		Me.lblUM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblUM.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.lblUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblUM.Location = New System.Drawing.Point(44, 68)
		Me.lblUM.Name = "lblUM"
		Me.lblUM.Size = New System.Drawing.Size(25, 24)
		Me.lblUM.TabIndex = 0
		Me.lblUM.Text = "kW"
		'
		'Line1
		'
		Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Line1.Location = New System.Drawing.Point(0, 0)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(121, 1)
		Me.Line1.TabIndex = 1
		Me.Line1.Text = "Line1"
		'
		'Line2
		'
		Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Line2.ForeColor = System.Drawing.Color.Silver
		Me.Line2.Location = New System.Drawing.Point(0, 113)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(121, 1)
		Me.Line2.TabIndex = 2
		Me.Line2.Text = "Line2"
		'
		'Line3
		'
		Me.Line3.Dock = System.Windows.Forms.DockStyle.Left
		Me.Line3.ForeColor = System.Drawing.Color.Silver
		Me.Line3.Location = New System.Drawing.Point(0, 1)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 112)
		Me.Line3.TabIndex = 3
		Me.Line3.Text = "Line3"
		Me.Line3.VerticalLine = True
		'
		'Line4
		'
		Me.Line4.Dock = System.Windows.Forms.DockStyle.Right
		Me.Line4.ForeColor = System.Drawing.Color.Silver
		Me.Line4.Location = New System.Drawing.Point(120, 1)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(1, 112)
		Me.Line4.TabIndex = 4
		Me.Line4.Text = "Line4"
		Me.Line4.VerticalLine = True
		'
		'Line5
		'
		Me.Line5.Location = New System.Drawing.Point(-2, 23)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(150, 1)
		Me.Line5.TabIndex = 5
		Me.Line5.Text = "Line5"
		'
		'Panel1
		'
		Me.Panel1.BackgroundImage = Global.PDC.My.Resources.Resources.ico_elettricita
		Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me.Panel1.Location = New System.Drawing.Point(-3, 37)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(39, 37)
		Me.Panel1.TabIndex = 6
		Me.Panel1.Visible = False
		'
		'LabelX1
		'
		Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LabelX1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
		Me.LabelX1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.LabelX1.Image = Global.PDC.My.Resources.Resources.lock_16
		Me.LabelX1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
		Me.LabelX1.Location = New System.Drawing.Point(1, 96)
		Me.LabelX1.Name = "LabelX1"
		Me.LabelX1.Size = New System.Drawing.Size(119, 17)
		Me.LabelX1.TabIndex = 7
		Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
		Me.ToolTip1.SetToolTip(Me.LabelX1, "In base al tipo di utenza, indica la tolleranza dal setpoint di temperatura")
		Me.LabelX1.Visible = False
		'
		'lblPallino
		'
		Me.lblPallino.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblPallino.AutoSize = True
		Me.lblPallino.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.lblPallino.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPallino.ForeColor = System.Drawing.Color.LimeGreen
		Me.lblPallino.Location = New System.Drawing.Point(92, 31)
		Me.lblPallino.Name = "lblPallino"
		Me.lblPallino.Size = New System.Drawing.Size(19, 40)
		Me.lblPallino.TabIndex = 8
		Me.lblPallino.Text = "●"
		Me.lblPallino.Visible = False
		'
		'ctrRisultati_Indicatore
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.lblPallino)
		Me.Controls.Add(Me.LabelX1)
		Me.Controls.Add(Me.Line5)
		Me.Controls.Add(Me.lblTitolo)
		Me.Controls.Add(Me.Line4)
		Me.Controls.Add(Me.Line3)
		Me.Controls.Add(Me.Line2)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me.lblUM)
		Me.Controls.Add(Me.lblValore)
		Me.Controls.Add(Me.Panel1)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.ForeColor = System.Drawing.Color.Silver
		Me.Name = "ctrRisultati_Indicatore"
		Me.Size = New System.Drawing.Size(121, 114)
		Me.ResumeLayout(False)
		Me.PerformLayout()

  End Sub
  Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
	Friend WithEvents lblValore As DevComponents.DotNetBar.LabelX
  Friend WithEvents lblUM As DevComponents.DotNetBar.LabelX
	Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
	Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
	Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
	Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
	Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
  Friend WithEvents lblPallino As DevComponents.DotNetBar.LabelX
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
