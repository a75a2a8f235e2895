<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_CO2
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
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPerc = New DevComponents.DotNetBar.LabelX()
        Me.lblKg = New DevComponents.DotNetBar.LabelX()
        Me.LineCO2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.lblTitolo.Location = New System.Drawing.Point(3, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(91, 20)
        Me.lblTitolo.TabIndex = 6
        Me.lblTitolo.Text = "Emissioni CO2"
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(230, 1)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 118)
        Me.Line4.TabIndex = 10
        Me.Line4.Text = "Line4"
        Me.Line4.VerticalLine = True
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 1)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 118)
        Me.Line3.TabIndex = 9
        Me.Line3.Text = "Line3"
        Me.Line3.VerticalLine = True
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 119)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(231, 1)
        Me.Line2.TabIndex = 8
        Me.Line2.Text = "Line2"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(231, 1)
        Me.Line1.TabIndex = 7
        Me.Line1.Text = "Line1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = Global.PDC.My.Resources.Resources.barra_emissioni
        Me.PictureBox1.Location = New System.Drawing.Point(3, 54)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(225, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblPerc.AutoSize = True
        '
        '
        '
        Me.lblPerc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPerc.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblPerc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPerc.Location = New System.Drawing.Point(53, 97)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.Size = New System.Drawing.Size(35, 20)
        Me.lblPerc.TabIndex = 12
        Me.lblPerc.Text = "-70%"
        '
        'lblKg
        '
        Me.lblKg.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblKg.AutoSize = True
        '
        '
        '
        Me.lblKg.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblKg.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblKg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblKg.Location = New System.Drawing.Point(127, 93)
        Me.lblKg.Name = "lblKg"
        Me.lblKg.Size = New System.Drawing.Size(63, 24)
        Me.lblKg.TabIndex = 12
        Me.lblKg.Text = "4108 kg"
        '
        'LineCO2
        '
        Me.LineCO2.Location = New System.Drawing.Point(25, 40)
        Me.LineCO2.Name = "LineCO2"
        Me.LineCO2.Size = New System.Drawing.Size(1, 47)
        Me.LineCO2.TabIndex = 13
        Me.LineCO2.Text = "Line5"
        Me.LineCO2.VerticalLine = True
        '
        'Line5
        '
        Me.Line5.ForeColor = System.Drawing.Color.Silver
        Me.Line5.Location = New System.Drawing.Point(0, 23)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(300, 1)
        Me.Line5.TabIndex = 14
        Me.Line5.Text = "Line5"
        '
        'ctrRisultati_CO2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Line5)
        Me.Controls.Add(Me.LineCO2)
        Me.Controls.Add(Me.lblKg)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_CO2"
        Me.Size = New System.Drawing.Size(231, 120)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPerc As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblKg As DevComponents.DotNetBar.LabelX
    Friend WithEvents LineCO2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line

End Class
