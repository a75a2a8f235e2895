<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrCalcola15459
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPayback = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPeriodo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRi = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtR = New RensaTra.Controlli.LogicalTextBox()
        Me.btnCalcola = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CtrRisultati154591 = New UNI15459.ctrRisultati15459()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(20, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(170, 13)
        Me.Label9.TabIndex = 712
        Me.Label9.Text = "Dettagli valutazione economica"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(20, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 710
        Me.Label5.Text = "Payback [anni]"
        '
        'txtPayback
        '
        Me.txtPayback.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPayback.Location = New System.Drawing.Point(156, 57)
        Me.txtPayback.Name = "txtPayback"
        Me.txtPayback.Size = New System.Drawing.Size(45, 22)
        Me.txtPayback.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPayback.TabIndex = 0
        Me.txtPayback.Text = "0"
        Me.txtPayback.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPayback.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtPayback.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri_virgola
        Me.txtPayback.ValoreMaxValidazione = 0.0R
        Me.txtPayback.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 13)
        Me.Label6.TabIndex = 708
        Me.Label6.Text = "Periodo di calcolo [anni]"
        '
        'txtPeriodo
        '
        Me.txtPeriodo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPeriodo.Location = New System.Drawing.Point(156, 85)
        Me.txtPeriodo.Name = "txtPeriodo"
        Me.txtPeriodo.Size = New System.Drawing.Size(45, 22)
        Me.txtPeriodo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtPeriodo.TabIndex = 1
        Me.txtPeriodo.Text = "0"
        Me.txtPeriodo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPeriodo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtPeriodo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri_virgola
        Me.txtPeriodo.ValoreMaxValidazione = 0.0R
        Me.txtPeriodo.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(20, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 13)
        Me.Label7.TabIndex = 706
        Me.Label7.Text = "Tasso di inflazione [%]"
        '
        'txtRi
        '
        Me.txtRi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRi.Location = New System.Drawing.Point(156, 113)
        Me.txtRi.Name = "txtRi"
        Me.txtRi.Size = New System.Drawing.Size(45, 22)
        Me.txtRi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtRi.TabIndex = 2
        Me.txtRi.Text = "0"
        Me.txtRi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtRi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri_virgola
        Me.txtRi.ValoreMaxValidazione = 0.0R
        Me.txtRi.ValoreMinValidazione = 0.0R
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(20, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 13)
        Me.Label8.TabIndex = 704
        Me.Label8.Text = "Tasso di interesse [%]"
        '
        'txtR
        '
        Me.txtR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR.Location = New System.Drawing.Point(156, 141)
        Me.txtR.Name = "txtR"
        Me.txtR.Size = New System.Drawing.Size(45, 22)
        Me.txtR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtR.TabIndex = 3
        Me.txtR.Text = "0"
        Me.txtR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Intero
        Me.txtR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numeri_virgola
        Me.txtR.ValoreMaxValidazione = 0.0R
        Me.txtR.ValoreMinValidazione = 0.0R
        '
        'btnCalcola
        '
        Me.btnCalcola.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcola.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCalcola.Location = New System.Drawing.Point(22, 188)
        Me.btnCalcola.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.btnCalcola.Name = "btnCalcola"
        Me.btnCalcola.Size = New System.Drawing.Size(146, 30)
        Me.btnCalcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCalcola.TabIndex = 4
        Me.btnCalcola.Text = "Ricalcola valutazione"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ProgressBarX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1083, 467)
        Me.Panel1.TabIndex = 716
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(499, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Attendere..."
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Location = New System.Drawing.Point(417, 231)
        Me.ProgressBarX1.MaximumSize = New System.Drawing.Size(300, 20)
        Me.ProgressBarX1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(253, 20)
        Me.ProgressBarX1.TabIndex = 0
        Me.ProgressBarX1.Text = "ProgressBarX1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(831, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(252, 467)
        Me.Panel2.TabIndex = 718
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnCalcola)
        Me.Panel3.Controls.Add(Me.txtR)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.txtRi)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtPeriodo)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtPayback)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(16, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(236, 467)
        Me.Panel3.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 467)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CtrRisultati154591
        '
        Me.CtrRisultati154591.BackColor = System.Drawing.Color.White
        Me.CtrRisultati154591.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrRisultati154591.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati154591.Name = "CtrRisultati154591"
        Me.CtrRisultati154591.Size = New System.Drawing.Size(831, 467)
        Me.CtrRisultati154591.TabIndex = 717
        '
        'ctrCalcola15459
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati154591)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCalcola15459"
        Me.Size = New System.Drawing.Size(1083, 467)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPayback As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtR As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrRisultati154591 As UNI15459.ctrRisultati15459
    Friend WithEvents btnCalcola As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
