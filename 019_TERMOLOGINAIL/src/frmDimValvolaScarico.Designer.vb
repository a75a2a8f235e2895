<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDimValvolaScarico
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_QScaricoVera = New RensaTra.Controlli.LogicalTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_QminScarico = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dQScarico = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_ModelloValvScarT = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_MarcaValvScarT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel62 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel61 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonX3)
        Me.Panel1.Controls.Add(Me.LogicalLabel5)
        Me.Panel1.Controls.Add(Me.LogicalLabel6)
        Me.Panel1.Controls.Add(Me.P04_QScaricoVera)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.LogicalLabel2)
        Me.Panel1.Controls.Add(Me.LogicalLabel3)
        Me.Panel1.Controls.Add(Me.P04_QminScarico)
        Me.Panel1.Controls.Add(Me.P04_dQScarico)
        Me.Panel1.Controls.Add(Me.LogicalLabel4)
        Me.Panel1.Controls.Add(Me.P04_ModelloValvScarT)
        Me.Panel1.Controls.Add(Me.P04_MarcaValvScarT)
        Me.Panel1.Controls.Add(Me.LogicalLabel62)
        Me.Panel1.Controls.Add(Me.LogicalLabel61)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 239)
        Me.Panel1.TabIndex = 2
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX3.Location = New System.Drawing.Point(414, 21)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(25, 25)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.TabIndex = 1
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(414, 148)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(25, 19)
        Me.LogicalLabel5.TabIndex = 71
        Me.LogicalLabel5.Text = "l/h"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(22, 148)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(241, 19)
        Me.LogicalLabel6.TabIndex = 70
        Me.LogicalLabel6.Text = "Portata della valvola di scarico termico"
        '
        'P04_QScaricoVera
        '
        Me.P04_QScaricoVera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_QScaricoVera.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_QScaricoVera.Location = New System.Drawing.Point(318, 145)
        Me.P04_QScaricoVera.Name = "P04_QScaricoVera"
        Me.P04_QScaricoVera.Size = New System.Drawing.Size(90, 25)
        Me.P04_QScaricoVera.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P04_QScaricoVera.TabIndex = 5
        Me.P04_QScaricoVera.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_QScaricoVera.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.P04_QScaricoVera.ValoreMaxValidazione = 0R
        Me.P04_QScaricoVera.ValoreMinValidazione = 0R
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(388, 204)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(414, 117)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(25, 19)
        Me.LogicalLabel1.TabIndex = 67
        Me.LogicalLabel1.Text = "l/h"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(414, 86)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(29, 19)
        Me.LogicalLabel2.TabIndex = 66
        Me.LogicalLabel2.Text = "kW"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(22, 117)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(290, 19)
        Me.LogicalLabel3.TabIndex = 65
        Me.LogicalLabel3.Text = "Portata minima della valvola di scarico termico"
        '
        'P04_QminScarico
        '
        Me.P04_QminScarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_QminScarico.Enabled = False
        Me.P04_QminScarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_QminScarico.Location = New System.Drawing.Point(318, 114)
        Me.P04_QminScarico.Name = "P04_QminScarico"
        Me.P04_QminScarico.Size = New System.Drawing.Size(90, 25)
        Me.P04_QminScarico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P04_QminScarico.TabIndex = 4
        Me.P04_QminScarico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_QminScarico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.P04_QminScarico.ValoreMaxValidazione = 0R
        Me.P04_QminScarico.ValoreMinValidazione = 0R
        '
        'P04_dQScarico
        '
        Me.P04_dQScarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dQScarico.Enabled = False
        Me.P04_dQScarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dQScarico.Location = New System.Drawing.Point(318, 83)
        Me.P04_dQScarico.Name = "P04_dQScarico"
        Me.P04_dQScarico.Size = New System.Drawing.Size(90, 25)
        Me.P04_dQScarico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P04_dQScarico.TabIndex = 3
        Me.P04_dQScarico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_dQScarico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.P04_dQScarico.ValoreMaxValidazione = 0R
        Me.P04_dQScarico.ValoreMinValidazione = 0R
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(22, 86)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(240, 19)
        Me.LogicalLabel4.TabIndex = 62
        Me.LogicalLabel4.Text = "Potenza nominale del o dei generatori"
        '
        'P04_ModelloValvScarT
        '
        Me.P04_ModelloValvScarT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_ModelloValvScarT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_ModelloValvScarT.Location = New System.Drawing.Point(107, 52)
        Me.P04_ModelloValvScarT.Name = "P04_ModelloValvScarT"
        Me.P04_ModelloValvScarT.Size = New System.Drawing.Size(301, 25)
        Me.P04_ModelloValvScarT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P04_ModelloValvScarT.TabIndex = 2
        Me.P04_ModelloValvScarT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_ModelloValvScarT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.P04_ModelloValvScarT.ValoreMaxValidazione = 0R
        Me.P04_ModelloValvScarT.ValoreMinValidazione = 0R
        '
        'P04_MarcaValvScarT
        '
        Me.P04_MarcaValvScarT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_MarcaValvScarT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_MarcaValvScarT.Location = New System.Drawing.Point(107, 21)
        Me.P04_MarcaValvScarT.Name = "P04_MarcaValvScarT"
        Me.P04_MarcaValvScarT.Size = New System.Drawing.Size(301, 25)
        Me.P04_MarcaValvScarT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.P04_MarcaValvScarT.TabIndex = 0
        Me.P04_MarcaValvScarT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P04_MarcaValvScarT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimali
        Me.P04_MarcaValvScarT.ValoreMaxValidazione = 0R
        Me.P04_MarcaValvScarT.ValoreMinValidazione = 0R
        '
        'LogicalLabel62
        '
        Me.LogicalLabel62.AutoSize = True
        Me.LogicalLabel62.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel62.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel62.Location = New System.Drawing.Point(22, 24)
        Me.LogicalLabel62.Name = "LogicalLabel62"
        Me.LogicalLabel62.Size = New System.Drawing.Size(47, 19)
        Me.LogicalLabel62.TabIndex = 56
        Me.LogicalLabel62.Text = "Marca"
        '
        'LogicalLabel61
        '
        Me.LogicalLabel61.AutoSize = True
        Me.LogicalLabel61.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel61.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel61.Location = New System.Drawing.Point(22, 55)
        Me.LogicalLabel61.Name = "LogicalLabel61"
        Me.LogicalLabel61.Size = New System.Drawing.Size(59, 19)
        Me.LogicalLabel61.TabIndex = 59
        Me.LogicalLabel61.Text = "Modello"
        '
        'frmDimValvolaScarico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(475, 239)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDimValvolaScarico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dimensionamento della portata di scarico della valvola di scarico termico"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_QminScarico As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_dQScarico As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_ModelloValvScarT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents P04_MarcaValvScarT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel62 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel61 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P04_QScaricoVera As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
End Class
