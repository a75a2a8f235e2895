<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_IndicatoreBasso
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
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblUM = New DevComponents.DotNetBar.LabelX()
        Me.lblValore = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.SuspendLayout()
        '
        'Line5
        '
        Me.Line5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line5.ForeColor = System.Drawing.Color.Silver
        Me.Line5.Location = New System.Drawing.Point(-1, 23)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(290, 1)
        Me.Line5.TabIndex = 13
        Me.Line5.Text = "Line5"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitolo.Location = New System.Drawing.Point(7, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(53, 20)
        Me.lblTitolo.TabIndex = 6
        Me.lblTitolo.Text = "Potenza"
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(194, 1)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 58)
        Me.Line4.TabIndex = 12
        Me.Line4.Text = "Line4"
        Me.Line4.VerticalLine = True
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 1)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 58)
        Me.Line3.TabIndex = 11
        Me.Line3.Text = "Line3"
        Me.Line3.VerticalLine = True
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 59)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(195, 1)
        Me.Line2.TabIndex = 10
        Me.Line2.Text = "Line2"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(195, 1)
        Me.Line1.TabIndex = 9
        Me.Line1.Text = "Line1"
        '
        'lblUM
        '
        Me.lblUM.AutoSize = True
        '
        '
        '
        Me.lblUM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUM.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblUM.Location = New System.Drawing.Point(54, 25)
        Me.lblUM.Name = "lblUM"
        Me.lblUM.Size = New System.Drawing.Size(25, 24)
        Me.lblUM.TabIndex = 7
        Me.lblUM.Text = "kW"
        '
        'lblValore
        '
        Me.lblValore.AutoSize = True
        '
        '
        '
        Me.lblValore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblValore.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblValore.Location = New System.Drawing.Point(7, 17)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Size = New System.Drawing.Size(29, 29)
        Me.lblValore.TabIndex = 8
        Me.lblValore.Text = "5.4"
        '
        'LabelX1
        '
        Me.LabelX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX1.ForeColor = System.Drawing.Color.YellowGreen
        Me.LabelX1.Location = New System.Drawing.Point(167, 30)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(25, 24)
        Me.LabelX1.Symbol = ChrW(&HF00C)
        Me.LabelX1.TabIndex = 14
        Me.LabelX1.Visible = False
        '
        'LabelX2
        '
        Me.LabelX2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX2.ForeColor = System.Drawing.Color.Red
        Me.LabelX2.Location = New System.Drawing.Point(166, 29)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(26, 26)
        Me.LabelX2.Symbol = ChrW(&HF00D)
        Me.LabelX2.TabIndex = 15
        Me.LabelX2.Visible = False
        '
        'ctrRisultati_IndicatoreBasso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.Line5)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblUM)
        Me.Controls.Add(Me.lblValore)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_IndicatoreBasso"
        Me.Size = New System.Drawing.Size(195, 60)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblUM As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblValore As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX

End Class
