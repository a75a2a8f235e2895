<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Risultati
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
        Me.lblYIE1 = New System.Windows.Forms.Label()
        Me.lblC21 = New System.Windows.Forms.Label()
        Me.lblC11 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.lblU1 = New System.Windows.Forms.Label()
        Me.lblR1 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblYIE1
        '
        Me.lblYIE1.AutoSize = True
        Me.lblYIE1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblYIE1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblYIE1.Location = New System.Drawing.Point(3, 85)
        Me.lblYIE1.Name = "lblYIE1"
        Me.lblYIE1.Size = New System.Drawing.Size(22, 30)
        Me.lblYIE1.TabIndex = 37
        Me.lblYIE1.Text = "-"
        '
        'lblC21
        '
        Me.lblC21.AutoSize = True
        Me.lblC21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblC21.Location = New System.Drawing.Point(222, 100)
        Me.lblC21.Name = "lblC21"
        Me.lblC21.Size = New System.Drawing.Size(11, 13)
        Me.lblC21.TabIndex = 36
        Me.lblC21.Text = "-"
        '
        'lblC11
        '
        Me.lblC11.AutoSize = True
        Me.lblC11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblC11.Location = New System.Drawing.Point(221, 77)
        Me.lblC11.Name = "lblC11"
        Me.lblC11.Size = New System.Drawing.Size(11, 13)
        Me.lblC11.TabIndex = 35
        Me.lblC11.Text = "-"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(35, 98)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(41, 13)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "W/m²K"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(3, 65)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(109, 19)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Trasmittanza YIE"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(238, 77)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 13)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "kJ/m²K"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(128, 100)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 13)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "Capacità est. C2"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(239, 100)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.TabIndex = 38
        Me.Label30.Text = "kJ/m²K"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(3, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(86, 19)
        Me.Label61.TabIndex = 29
        Me.Label61.Text = "Trasmittanza"
        '
        'lblS1
        '
        Me.lblS1.AutoSize = True
        Me.lblS1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblS1.Location = New System.Drawing.Point(195, 35)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(11, 13)
        Me.lblS1.TabIndex = 31
        Me.lblS1.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(128, 77)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(87, 13)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "Capacità int. C1"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(128, 13)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(61, 13)
        Me.Label57.TabIndex = 32
        Me.Label57.Text = "Resistenza"
        '
        'lblU1
        '
        Me.lblU1.AutoSize = True
        Me.lblU1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblU1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblU1.Location = New System.Drawing.Point(1, 21)
        Me.lblU1.Name = "lblU1"
        Me.lblU1.Size = New System.Drawing.Size(22, 30)
        Me.lblU1.TabIndex = 28
        Me.lblU1.Text = "-"
        '
        'lblR1
        '
        Me.lblR1.AutoSize = True
        Me.lblR1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblR1.Location = New System.Drawing.Point(195, 13)
        Me.lblR1.Name = "lblR1"
        Me.lblR1.Size = New System.Drawing.Size(11, 13)
        Me.lblR1.TabIndex = 33
        Me.lblR1.Text = "-"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label66.Location = New System.Drawing.Point(52, 34)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(41, 13)
        Me.Label66.TabIndex = 34
        Me.Label66.Text = "W/m²K"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(128, 35)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(53, 13)
        Me.Label59.TabIndex = 30
        Me.Label59.Text = "Spessore"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(212, 35)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(25, 13)
        Me.Label65.TabIndex = 36
        Me.Label65.Text = "mm"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(212, 13)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(41, 13)
        Me.Label67.TabIndex = 35
        Me.Label67.Text = "m²K/W"
        '
        'ctrOpaca_Risultati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.lblC21)
        Me.Controls.Add(Me.lblC11)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.lblS1)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.lblR1)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lblYIE1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.lblU1)
        Me.Controls.Add(Me.Label66)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Risultati"
        Me.Size = New System.Drawing.Size(306, 131)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblYIE1 As Label
    Friend WithEvents lblC21 As Label
    Friend WithEvents lblC11 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents lblS1 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents lblU1 As Label
    Friend WithEvents lblR1 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label67 As Label
End Class
