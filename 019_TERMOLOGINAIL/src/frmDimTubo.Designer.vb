Imports RensaTra.Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDimTubo
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDveroT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel57 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel58 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDminT = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dQT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel62 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel61 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.LogicalLabel2)
        Me.Panel1.Controls.Add(Me.P04_dDveroT)
        Me.Panel1.Controls.Add(Me.LogicalLabel4)
        Me.Panel1.Controls.Add(Me.LogicalLabel57)
        Me.Panel1.Controls.Add(Me.LogicalLabel58)
        Me.Panel1.Controls.Add(Me.P04_dDminT)
        Me.Panel1.Controls.Add(Me.P04_dQT)
        Me.Panel1.Controls.Add(Me.LogicalLabel62)
        Me.Panel1.Controls.Add(Me.LogicalLabel61)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 193)
        Me.Panel1.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(391, 158)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(411, 90)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel2.TabIndex = 66
        Me.LogicalLabel2.Text = "mm"
        '
        'P04_dDveroT
        '
        Me.P04_dDveroT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDveroT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDveroT.Location = New System.Drawing.Point(315, 87)
        Me.P04_dDveroT.Name = "P04_dDveroT"
        Me.P04_dDveroT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDveroT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.P04_dDveroT.TabIndex = 2
        Me.P04_dDveroT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrotondamento
        Me.P04_dDveroT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dDveroT.ValoreMaxValidazione = 0.0R
        Me.P04_dDveroT.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(17, 90)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(242, 19)
        Me.LogicalLabel4.TabIndex = 62
        Me.LogicalLabel4.Text = "Diametro interno del tubo di sicurezza"
        '
        'LogicalLabel57
        '
        Me.LogicalLabel57.AutoSize = True
        Me.LogicalLabel57.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel57.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel57.Location = New System.Drawing.Point(411, 59)
        Me.LogicalLabel57.Name = "LogicalLabel57"
        Me.LogicalLabel57.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel57.TabIndex = 61
        Me.LogicalLabel57.Text = "mm"
        '
        'LogicalLabel58
        '
        Me.LogicalLabel58.AutoSize = True
        Me.LogicalLabel58.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel58.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel58.Location = New System.Drawing.Point(411, 28)
        Me.LogicalLabel58.Name = "LogicalLabel58"
        Me.LogicalLabel58.Size = New System.Drawing.Size(29, 19)
        Me.LogicalLabel58.TabIndex = 60
        Me.LogicalLabel58.Text = "kW"
        '
        'P04_dDminT
        '
        Me.P04_dDminT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDminT.Enabled = False
        Me.P04_dDminT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDminT.Location = New System.Drawing.Point(315, 56)
        Me.P04_dDminT.Name = "P04_dDminT"
        Me.P04_dDminT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDminT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.P04_dDminT.TabIndex = 1
        Me.P04_dDminT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrotondamento
        Me.P04_dDminT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dDminT.ValoreMaxValidazione = 0.0R
        Me.P04_dDminT.ValoreMinValidazione = 0.0R
        '
        'P04_dQT
        '
        Me.P04_dQT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dQT.Enabled = False
        Me.P04_dQT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dQT.Location = New System.Drawing.Point(315, 25)
        Me.P04_dQT.Name = "P04_dQT"
        Me.P04_dQT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dQT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.P04_dQT.TabIndex = 0
        Me.P04_dQT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoArrotondamento
        Me.P04_dQT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dQT.ValoreMaxValidazione = 0.0R
        Me.P04_dQT.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel62
        '
        Me.LogicalLabel62.AutoSize = True
        Me.LogicalLabel62.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel62.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel62.Location = New System.Drawing.Point(17, 28)
        Me.LogicalLabel62.Name = "LogicalLabel62"
        Me.LogicalLabel62.Size = New System.Drawing.Size(240, 19)
        Me.LogicalLabel62.TabIndex = 56
        Me.LogicalLabel62.Text = "Potenza nominale del o dei generatori"
        '
        'LogicalLabel61
        '
        Me.LogicalLabel61.AutoSize = True
        Me.LogicalLabel61.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel61.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel61.Location = New System.Drawing.Point(17, 59)
        Me.LogicalLabel61.Name = "LogicalLabel61"
        Me.LogicalLabel61.Size = New System.Drawing.Size(292, 19)
        Me.LogicalLabel61.TabIndex = 59
        Me.LogicalLabel61.Text = "Diametro interno minimo del tubo di sicurezza"
        '
        'frmDimTubo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(478, 193)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDimTubo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dimensionamento del tubo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_dDveroT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel57 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel58 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_dDminT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dQT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel62 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel61 As RensaTra.Controlli.LogicalLabel
End Class
