<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDimVasoAperto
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
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dVA_VolVero = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dVA_VolVA = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel57 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel58 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dVA_tm = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dVA_VolTot = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel62 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel61 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.LogicalLabel2)
        Me.Panel1.Controls.Add(Me.LogicalLabel3)
        Me.Panel1.Controls.Add(Me.P04_dVA_VolVero)
        Me.Panel1.Controls.Add(Me.P04_dVA_VolVA)
        Me.Panel1.Controls.Add(Me.LogicalLabel4)
        Me.Panel1.Controls.Add(Me.LogicalLabel57)
        Me.Panel1.Controls.Add(Me.LogicalLabel58)
        Me.Panel1.Controls.Add(Me.P04_dVA_tm)
        Me.Panel1.Controls.Add(Me.P04_dVA_VolTot)
        Me.Panel1.Controls.Add(Me.LogicalLabel62)
        Me.Panel1.Controls.Add(Me.LogicalLabel61)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(669, 235)
        Me.Panel1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(580, 200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(626, 121)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(12, 19)
        Me.LogicalLabel1.TabIndex = 67
        Me.LogicalLabel1.Text = "l"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(626, 90)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(12, 19)
        Me.LogicalLabel2.TabIndex = 66
        Me.LogicalLabel2.Text = "l"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(22, 121)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(270, 19)
        Me.LogicalLabel3.TabIndex = 65
        Me.LogicalLabel3.Text = "Volume utile del vaso di espansione aperto"
        '
        'P04_dVA_VolVero
        '
        Me.P04_dVA_VolVero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_VolVero.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_VolVero.Location = New System.Drawing.Point(530, 118)
        Me.P04_dVA_VolVero.Name = "P04_dVA_VolVero"
        Me.P04_dVA_VolVero.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_VolVero.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Senza_separatore_decimale
        Me.P04_dVA_VolVero.TabIndex = 3
        Me.P04_dVA_VolVero.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dVA_VolVero.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_VolVero.ValoreMaxValidazione = 0R
        Me.P04_dVA_VolVero.ValoreMinValidazione = 0R
        '
        'P04_dVA_VolVA
        '
        Me.P04_dVA_VolVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_VolVA.Enabled = False
        Me.P04_dVA_VolVA.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_VolVA.Location = New System.Drawing.Point(530, 87)
        Me.P04_dVA_VolVA.Name = "P04_dVA_VolVA"
        Me.P04_dVA_VolVA.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_VolVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Senza_separatore_decimale
        Me.P04_dVA_VolVA.TabIndex = 2
        Me.P04_dVA_VolVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dVA_VolVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_VolVA.ValoreMaxValidazione = 0R
        Me.P04_dVA_VolVA.ValoreMinValidazione = 0R
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(22, 90)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(320, 19)
        Me.LogicalLabel4.TabIndex = 62
        Me.LogicalLabel4.Text = "Volume utile minimo del vaso di espansione aperto"
        '
        'LogicalLabel57
        '
        Me.LogicalLabel57.AutoSize = True
        Me.LogicalLabel57.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel57.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel57.Location = New System.Drawing.Point(626, 59)
        Me.LogicalLabel57.Name = "LogicalLabel57"
        Me.LogicalLabel57.Size = New System.Drawing.Size(23, 19)
        Me.LogicalLabel57.TabIndex = 61
        Me.LogicalLabel57.Text = "°C"
        '
        'LogicalLabel58
        '
        Me.LogicalLabel58.AutoSize = True
        Me.LogicalLabel58.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel58.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel58.Location = New System.Drawing.Point(626, 28)
        Me.LogicalLabel58.Name = "LogicalLabel58"
        Me.LogicalLabel58.Size = New System.Drawing.Size(12, 19)
        Me.LogicalLabel58.TabIndex = 60
        Me.LogicalLabel58.Text = "l"
        '
        'P04_dVA_tm
        '
        Me.P04_dVA_tm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_tm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_tm.Location = New System.Drawing.Point(530, 56)
        Me.P04_dVA_tm.Name = "P04_dVA_tm"
        Me.P04_dVA_tm.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_tm.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Senza_separatore_decimale
        Me.P04_dVA_tm.TabIndex = 1
        Me.P04_dVA_tm.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dVA_tm.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_tm.ValoreMaxValidazione = 0R
        Me.P04_dVA_tm.ValoreMinValidazione = 0R
        '
        'P04_dVA_VolTot
        '
        Me.P04_dVA_VolTot.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_VolTot.Enabled = False
        Me.P04_dVA_VolTot.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_VolTot.Location = New System.Drawing.Point(530, 25)
        Me.P04_dVA_VolTot.Name = "P04_dVA_VolTot"
        Me.P04_dVA_VolTot.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_VolTot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Senza_separatore_decimale
        Me.P04_dVA_VolTot.TabIndex = 0
        Me.P04_dVA_VolTot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dVA_VolTot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_VolTot.ValoreMaxValidazione = 0R
        Me.P04_dVA_VolTot.ValoreMinValidazione = 0R
        '
        'LogicalLabel62
        '
        Me.LogicalLabel62.AutoSize = True
        Me.LogicalLabel62.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel62.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel62.Location = New System.Drawing.Point(22, 28)
        Me.LogicalLabel62.Name = "LogicalLabel62"
        Me.LogicalLabel62.Size = New System.Drawing.Size(176, 19)
        Me.LogicalLabel62.TabIndex = 56
        Me.LogicalLabel62.Text = "Volume totale dell'impianto"
        '
        'LogicalLabel61
        '
        Me.LogicalLabel61.AutoSize = True
        Me.LogicalLabel61.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel61.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel61.Location = New System.Drawing.Point(22, 59)
        Me.LogicalLabel61.Name = "LogicalLabel61"
        Me.LogicalLabel61.Size = New System.Drawing.Size(502, 19)
        Me.LogicalLabel61.TabIndex = 59
        Me.LogicalLabel61.Text = "Temperatura massima ammissibile riferita all'intervento dei dispositivi di sicur" & _
    "ezza"
        '
        'frmDimVasoAperto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(669, 235)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDimVasoAperto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dimensionamento del vaso di espansione aperto"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_dVA_VolVero As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dVA_VolVA As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel57 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel58 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_dVA_tm As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dVA_VolTot As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel62 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel61 As RensaTra.Controlli.LogicalLabel
End Class
